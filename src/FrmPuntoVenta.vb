' A Windows Forms screen for maintaining point-of-sale records: it loads them through ClsCaja into
' a grid, copies the selected record into the edit controls, and writes changes back inside a
' transaction. Cls is the shared state, and its pto_Vta is the record being shown or edited.
' EstadoFila is set to "N", "U" or "D" (new, edit, delete) before PersistirPtoVta runs. habilitar
' switches between browse and edit mode, and each successful save or delete reloads the list and
' rebuilds the grid. Extra settings (observations flag, invoice type, allowed vouchers) are stored
' in the record's adicionales, under keys taken from control Tag values or fixed names.
Imports modEntities
Imports modFunciones
Imports modEstilos

Public Class FrmPuntoVenta
    ''' <summary>
    ''' Holds the loaded list and the current record, shared by every handler on the form.
    ''' </summary>
    Private Cls As New ClsCaja

    Private Sub FrmPunetoVenta_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        modEstilos.ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        ' Raw adicionales editing and the voucher list are shown only to superusers. Saving writes
        ' them back only when they are visible.
        txtAdicionales.Visible = ClsVariablesSesion.Instancia.Usuario.superusuario
        lblAdicionales.Visible = ClsVariablesSesion.Instancia.Usuario.superusuario

        ' The field length follows the column precision. A zero result means the column has no
        ' usable precision, so the order field is hidden.
        txtOrden.MaxLength = ClsEnumerados.Instancia.getPrecisionColumn("pto_vta", "orden")
        If txtOrden.MaxLength = 0 Then
            txtOrden.Visible = False
            lblOrden.Visible = False
        End If

        ' The list must be loaded before CargarGrilla binds it.
        Cls.CargarPuentosVenta()

        Dim lstTipoFacturas As String = parametro.GetValor("TIPOS FACTURA FISCAL",
                                                           ",FC,TF",
                                                           "Tipos de facturas que puede manejar una fiscal, separados por coma "","". Ej: Factura (FC), ticket factura (TF).",
                                                           ClsEnumerados.Acceso.INTERNO,
                                                           "INTERNO")
        ' With the default value ",FC,TF", Split gives "", "FC" and "TF", so the combo starts with
        ' a blank choice.
        cbxTipoFactura.DataSource = lstTipoFacturas.Split(","c).ToList
        FuncUtiles.cbxAjustaAncho(cbxTipoFactura)

        gbxComprobantes.Visible = ClsVariablesSesion.Instancia.Usuario.superusuario
        If gbxComprobantes.Visible Then
            ' Items are trimmed, so a value such as "FACTURA, REMITO" still matches the names
            ' stored under COMPROBANTE.
            chklComprobantes.DataSource = parametro.GetValor("COMPROBANTES PUNTOS DE VENTA",
                                                             "FACTURA,NOTA DE CREDITO,NOTA DE DEBITO,COBRANZA,REMITO",
                                                             "Tipos de comprobantes para los que estará disponible un Punto de Venta.",
                                                             ClsEnumerados.Acceso.PUBLICO).Split(","c).Select(Function(x) x.Trim()).ToList()
        End If


        lblMarca.Visible = False
        cbxMarca.Visible = False

        ' Only the columns defined in the designer are shown.
        dgvPto_Vta.AutoGenerateColumns = False

        CargarGrilla()

        habilitar(False)
    End Sub

    Private Sub CargarGrilla()
        ' Binds a sorted copy ordered by branch, then order, then number. Changes to
        ' Cls.lstPto_Vta show up only after this is called again.
        Me.dgvPto_Vta.DataSource = New SortList(Of pto_vta)(Cls.lstPto_Vta.OrderBy(Function(x) x.sucursal_id).ThenBy(Function(x) x.orden).ThenBy(Function(x) x.nro).ToList())
    End Sub

    Public Sub New(ClsVarSes As ClsVariablesSesion)
        InitializeComponent()
        ' The session must be stored here because Load reads ClsVariablesSesion.Instancia for
        ' styles and superuser checks.
        ClsVariablesSesion.Instancia = ClsVarSes
    End Sub

    Public Sub habilitar(ByVal flg As Boolean)
        btnNuevo.Enabled = Not flg
        btnEditar.Enabled = Not flg
        ' Disabling the grid in edit mode stops SelectionChanged from swapping the record while it
        ' is being edited.
        dgvPto_Vta.Enabled = Not flg
        btnGuardar.Enabled = flg
        btnCancelar.Enabled = flg
        pnlPtoVta.Enabled = flg
        ' The fiscal checkbox is never editable. It only reflects vEsFiscal, set in CargamosDatos.
        chkFiscal.Enabled = False
    End Sub

    Private Sub btnNuevo_Click(sender As System.Object, e As System.EventArgs) Handles btnNuevo.Click
        habilitar(True)

        Cls.pto_Vta = Nothing
        ' Marks the record as new so PersistirPtoVta treats it as an insert.
        Cls.pto_Vta.EstadoFila = "N"c
        Cls.pto_Vta.setAdicional("DNI_DEFECTO", "111111111")

        CargamosDatos()
    End Sub

    ''' <summary>
    ''' Also called by Cancel with Nothing arguments, to reload the current row and discard unsaved
    ''' edits.
    ''' </summary>
    Private Sub dgvPto_Vta_SelectionChanged(sender As System.Object, e As System.EventArgs) Handles dgvPto_Vta.SelectionChanged
        erpWarning.SetError(chkFiscal, Nothing)
        ' Guards against an empty grid or a grid with no current row.
        If dgvPto_Vta.RowCount > 0 AndAlso dgvPto_Vta.CurrentRow IsNot Nothing Then
            Cls.pto_Vta = CType(dgvPto_Vta.CurrentRow.DataBoundItem, pto_vta)
            CargamosDatos()
        End If
    End Sub

    Private Sub btnGuardar_Click(sender As System.Object, e As System.EventArgs) Handles btnGuardar.Click
        ' Runs every Validating handler. Any handler that sets Cancel blocks the save.
        If Me.ValidateChildren Then

            With Cls.pto_Vta
                .descripcion = tbxDescripcion.Text
                ' Safe to convert only because tbxNumero_Validating rejected empty text. txtOrden
                ' is either validated (blank becomes "0") or still holds the value CargamosDatos
                ' loaded.
                .nro = CInt(tbxNumero.Text)
                .orden = CInt(txtOrden.Text)
                .fiscal = chkFiscal.Checked
                If chkBaja.Checked Then
                    .baja = ClsMain.FechaHora
                Else
                    ' 1900-01-01 is stored as the "not retired" date. A checked box stamps the
                    ' current date and time instead.
                    .baja = CDate("1900-01-01 00:00:00")
                End If
                .conciliado = chkConciliado.Checked

                If txtAdicionales.Visible Then
                    .adicionales = txtAdicionales.Text
                End If

                If gbxComprobantes.Visible Then
                    Dim oItem As Object
                    Dim lstComprobantes As New List(Of String)

                    For Each oItem In chklComprobantes.CheckedItems
                        lstComprobantes.Add(CStr(oItem))
                    Next
                    ' Replaces the stored voucher list with exactly the checked items, saved as an
                    ' array.
                    .setAdicional("COMPROBANTE", lstComprobantes.ToArray)
                End If

                .setAdicional(chkObservaciones.Tag, IIf(Me.chkObservaciones.Checked, "1", "0"))
                .setAdicional(CStr(cbxTipoFactura.Tag), cbxTipoFactura.Text)


                ' flg becomes True only after Commit. Any exception rolls back and leaves the form
                ' in edit mode, so the user can correct and retry.
                Dim flg As Boolean = False
                Cls.IniciarTrn()
                Try
                    Cls.PersistirPtoVta()
                    Cls.gettrn.Commit()
                    flg = True
                Catch ex As Exception
                    Cls.gettrn.Rollback()
                    MessageBox.Show("Ha ocurrido un error." + vbCrLf + vbCrLf + ex.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try

                ' On success, reload from storage so the grid reflects persisted data, then return
                ' to browse mode.
                If flg Then
                    MessageBox.Show("Los datos se han guardado correctamente.", "Éxito", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Cls.CargarPuentosVenta()
                    CargarGrilla()
                    habilitar(False)
                End If
            End With

        End If
    End Sub

    Private Sub btnEditar_Click(sender As System.Object, e As System.EventArgs) Handles btnEditar.Click
        habilitar(True)
        ' Edits apply to the record currently selected in the grid.
        Cls.pto_Vta.EstadoFila = "U"c
    End Sub

    Private Sub btnCancelar_Click(sender As System.Object, e As System.EventArgs) Handles btnCancelar.Click
        habilitar(False)
        dgvPto_Vta_SelectionChanged(Nothing, Nothing)
    End Sub

    Private Sub tbxNumero_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles tbxNumero.Validating
        Dim tb As TextBox = CType(sender, TextBox)
        ' Only checks for empty text. Allowed characters are filtered in tbxNumero_KeyPress.
        If tb.TextLength = 0 Then
            erpError.SetError(CType(sender, Control), "Indique el Numero")
            e.Cancel = True
        Else
            erpError.SetError(CType(sender, Control), Nothing)
        End If
        tb = Nothing
    End Sub

    Private Sub tbxNumero_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbxNumero.KeyPress
        e.KeyChar = FuncUtiles.contDecimal(sender, e.KeyChar, True, 2)
    End Sub

    Private Sub tbxDescripcion_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles tbxDescripcion.Validating
        Dim tb As TextBox = CType(sender, TextBox)
        If tb.TextLength = 0 Then
            erpError.SetError(CType(sender, Control), "Indique la Descripcion")
            e.Cancel = True
        Else
            erpError.SetError(CType(sender, Control), Nothing)
        End If
        tb = Nothing
    End Sub

    Private Sub EliminarToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles EliminarToolStripMenuItem.Click
        ' Confirmation shows the number and description of the current record. A "No" answer
        ' changes nothing.
        If MessageBox.Show("Esta seguro que desea Eliminar el punto de venta  " & CStr(Cls.pto_Vta.nro) & " - " & Cls.pto_Vta.descripcion, "Eliminar", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
            ' "D" makes PersistirPtoVta treat the record as a delete, using the same
            ' commit/rollback pattern as saving.
            Cls.pto_Vta.EstadoFila = "D"c

            Cls.IniciarTrn()
            Dim flg As Boolean = False
            Try
                Cls.PersistirPtoVta()
                Cls.gettrn.Commit()
                flg = True
            Catch ex As Exception
                Cls.gettrn.Rollback()
                MessageBox.Show("Ha ocurrido un error." + vbCrLf + vbCrLf + ex.Message)
            End Try

            If flg Then
                Cls.CargarPuentosVenta()
                CargarGrilla()
                MessageBox.Show("Se ha eliminado exitosamente " + vbCrLf + vbCrLf)
            End If
        End If

    End Sub

    Private Sub chkFiscal_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkFiscal.CheckedChanged
        lblTipoFactura.Visible = chkFiscal.Checked
        cbxTipoFactura.Visible = chkFiscal.Checked
        ' Any change to the fiscal state clears the invoice type. CargamosDatos therefore sets
        ' Checked before writing the stored type, so the loaded value is not wiped.
        cbxTipoFactura.Text = ""
    End Sub

    Private Sub txtOrden_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtOrden.KeyPress
        e.KeyChar = FuncUtiles.contDecimal(sender, e.KeyChar, True, 2)
    End Sub

    Private Sub txtOrden_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtOrden.Validating
        ' Clears any earlier error first, so a now-valid value leaves no stale message.
        erpError.SetError(CType(sender, Control), Nothing)
        ' Hidden or disabled order fields are not checked.
        If txtOrden.Visible AndAlso txtOrden.Enabled Then

            Dim intMaxOrden As UInteger = ClsEnumerados.Instancia.getMaxInteger("pto_vta",
                                                                                "orden")
            If String.IsNullOrWhiteSpace(txtOrden.Text) Then
                ' Blank input is turned into "0" rather than rejected.
                txtOrden.Text = CStr(0)
            End If
            If Not IsNumeric(txtOrden.Text) Then
                erpError.SetError(CType(sender, Control), String.Format("El dato debe ser un número menor o igual que: {0}", intMaxOrden))
                e.Cancel = True
            ElseIf CDbl(txtOrden.Text) > intMaxOrden Then
                erpError.SetError(CType(sender, Control), String.Format("El dato no puede ser mayor que: {0}", intMaxOrden))
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub chkTodosComprob_CheckedChanged(sender As Object, e As EventArgs) Handles chkTodosComprob.CheckedChanged
        ' Uses late binding on sender. The bulk check runs only while the checkbox is visible.
        If sender.visible Then
            For i As Integer = 0 To chklComprobantes.Items.Count - 1
                chklComprobantes.SetItemChecked(i, chkTodosComprob.Checked)
            Next
        End If
    End Sub

    Private Sub CargamosDatos()
        With Cls.pto_Vta
            tbxNumero.Text = CStr(.nro)
            tbxDescripcion.Text = .descripcion
            txtOrden.Text = CStr(.orden)
            ' Setting Checked can fire chkFiscal_CheckedChanged, which clears the invoice type
            ' before it is reloaded below.
            chkFiscal.Checked = .vEsFiscal
            chkBaja.Checked = .v_Baja
            chkConciliado.Checked = .conciliado
            ' The observations flag is read as a Boolean under the key held in the checkbox Tag.
            chkObservaciones.Checked = CBool(.getAdicional(CStr(chkObservaciones.Tag), GetType(Boolean)))

            If .vEsFiscal Then
                cbxTipoFactura.Visible = True
                lblTipoFactura.Visible = True
                cbxTipoFactura.Text = .getAdicional(CStr(cbxTipoFactura.Tag))
            Else
                ' If the record is not operating as fiscal but a fiscal printer is linked (id >
                ' 0), a warning explains that its configuration is incomplete.
                If .PtoVtaFiscal.id > 0 Then
                    erpWarning.SetError(chkFiscal, String.Format("Tiene asignada la impresora fiscal {0} pero no tiene configurados todos los datos para operar.{1}(Revise: marca, modelo, puerto y baudios).", .PtoVtaFiscal.nombre, vbCrLf))
                End If
                cbxTipoFactura.Visible = False
                lblTipoFactura.Visible = False
                cbxTipoFactura.Text = ""
            End If

            If txtAdicionales.Visible Then
                txtAdicionales.Text = .adicionales
            Else
                ' Non-superusers see nothing here, and the save does not overwrite adicionales
                ' from this box.
                txtAdicionales.Text = ""
            End If

            ' Resetting this box can fire its handler and uncheck every voucher. The loop below
            ' then re-checks each one stored under COMPROBANTE, so this order must be kept.
            chkTodosComprob.Checked = False

            If gbxComprobantes.Visible Then
                For i As Integer = 0 To chklComprobantes.Items.Count - 1
                    chklComprobantes.SetItemChecked(i, .hasAdicional("COMPROBANTE", CStr(chklComprobantes.Items(i))))
                Next
            End If

        End With
    End Sub
End Class
