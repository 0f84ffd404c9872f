' Builds a transfer of cash, cheques and card coupons from the session's branch to a chosen
' destination branch, then saves it. Every line lives in the single lst_TransferenciaLinea list of
' Cls.Transferencia. Each of the three grids shows a filtered copy of that list: cash lines have
' no cheque and no card payment, cheque lines have cheque_id > 0, and coupon lines have
' pago_tarjeta_id > 0. Adding or removing lines edits the shared list, rebuilds the affected copy
' and recomputes the totals. Accept checks the banknote errors, fills the header, asks for
' confirmation and saves inside a transaction. It then opens the report and closes the form.
Option Compare Text
Imports modEntities
Imports modFunciones
Imports modEstilos
Imports modReportes
Imports modTarjeta
Public Class FrmTransferencia

    ''' <summary>
    ''' Holds the transfer being built; every grid, total and the save step read from
    ''' Cls.Transferencia.
    ''' </summary>
    Private Cls As New ClsProcesosContables
    ''' <summary>
    ''' Typed to transferencia_linea so the designer columns can bind before any data exists; later
    ''' replaced by filtered lists.
    ''' </summary>
    Private bgsEfectivo As New BindingSource With {.DataSource = GetType(transferencia_linea)}
    Private bgsCheques As New BindingSource With {.DataSource = GetType(transferencia_linea)}
    Private bgsCupones As New BindingSource With {.DataSource = GetType(transferencia_linea)}

    Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Init()

    End Sub
    ''' <summary>
    ''' The session instance is set before InitializeComponent, so that Init and Load read this
    ''' session.
    ''' </summary>
    Sub New(ByVal ClsVarSesion As ClsVariablesSesion)

        'Propiedades de Sesion
        ClsVariablesSesion.Instancia = ClsVarSesion

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Init()
    End Sub
    Protected Sub Init()
        ' Reads the session branch's stored icon bytes, so the session branch must already be set.
        Me.Icon = FuncUtiles.Bytes2Icon(ClsVariablesSesion.Instancia.Sucursal.pic_icon)
    End Sub
    Private Sub FrmTransferencia_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)

        ' Only the designer's columns are shown.
        dgvEfectivo.AutoGenerateColumns = False
        dgvCheques.AutoGenerateColumns = False
        dgvCupones.AutoGenerateColumns = False

        dgvEfectivo.DataSource = bgsEfectivo
        dgvCheques.DataSource = bgsCheques
        dgvCupones.DataSource = bgsCupones

        With cbxDestino
            .ValueMember = "id"
            .DisplayMember = "v_EmpresaSucursal"
            .DataSource = ClsEnumerados.Instancia.get_lst_SucursalesSesionTodas(True, False, False)
        End With


        'Efectivo
        Cls.CargarSaldosEfectivo(Nothing, "", Nothing, Nothing)

        ' Cash lines are those that have neither a cheque nor a card payment.
        bgsEfectivo.DataSource = Cls.Transferencia.lst_TransferenciaLinea.Where(Function(tl) tl.cheque_id = 0 And tl.pago_tarjeta_id = 0).ToList

        ' Runs after binding, so the grid rows already exist to be marked.
        MostrarLinkBilletes()

        'Numero
        txtComprobante.Text = FuncUtiles.CerosAIzq(transferencia.UltimoNro, 8, "0", True)
        lblPrefijoNroTransf.Text = FuncUtiles.CerosAIzq(ClsVariablesSesion.Instancia.Sucursal.nro, 4, "0", True) & "-"
        lblSucOrigen.Text = ClsVariablesSesion.Instancia.Sucursal.v_EmpresaSucursal
        'Totales
        CalcularTotal()

        'Fecha Hora
        lblFechaHora.Text = ClsMain.FechaHora.ToString
    End Sub
    Private Sub MostrarLinkBilletes()
        'Si las cuentas asociadas que contengan una moneda extranjera tiene : Efectivo>Billetes (Aunque no estan asociados a las formas de pago
        If Cls.Transferencia.lst_TransferenciaLinea.Exists(Function(x) x.Cuenta.moneda_id <> 1) Then
            For Each row As DataGridViewRow In dgvEfectivo.Rows
                With CType(row.DataBoundItem, transferencia_linea).Cuenta
                    ' Under Option Compare Text, tipo = "EFECTIVO" ignores case, but
                    ' Contains("CLIENTE") does not.
                    If .moneda_id <> 1 And .lst_FormaPago.Find(Function(x) x.aplicable.Contains("CLIENTE") And x.tipo = "EFECTIVO") IsNot Nothing Then
                        row.Cells(colEfBilletes.Name).Value = "Billetes"
                    End If
                End With
            Next
        Else
            'No mostrar la columna de link-billetes  
            colEfBilletes.Visible = False
        End If
    End Sub
    Private Sub CalcularTotal()
        ' Totals come from properties of the transfer and use the current culture's currency
        ' format.
        lblTotalEf.Text = String.Format("Total:{0:c}", Cls.Transferencia.v_total_Efectivo)
        lblTotalCheq.Text = String.Format("Total:{0:c}", Cls.Transferencia.v_total_Cheques)
        lblTotalCup.Text = String.Format("Total:{0:c}", Cls.Transferencia.v_total_Cupones)
        lblTotal.Text = String.Format("Total:{0:c}", Cls.Transferencia.v_total_transferencia)
    End Sub
    Private Sub dgvEfectivo_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgvEfectivo.CellEndEdit
        'Verificar billetes
        ValidarBilletesLinea()

        'Totales
        CalcularTotal()
    End Sub
    Private Sub dgvEfectivo_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvEfectivo.CellClick
        If e.ColumnIndex = colEfBilletes.Index Then
            ' The link column opens the banknote dialog only for accounts whose currency id is not
            ' 1.
            If CType(bgsEfectivo(bgsEfectivo.Position), transferencia_linea).Cuenta.moneda_id <> 1 Then
                CargarBilletes()
            End If

        End If
    End Sub
    Private Sub CargarBilletes()
        With CType(dgvEfectivo.CurrentRow.DataBoundItem, transferencia_linea)
            ' A zero or negative amount clears the tooltip and opens no dialog.
            If .importe <= 0 Then dgvEfectivo.CurrentCell.ToolTipText = ""
            If (.importe > 0) Then
                ' The dialog gets the currency, the amount and the current banknotes; on OK its
                ' Tag holds the new banknote list.
                Dim frmb As New FrmBilletes(.Cuenta.Moneda, .importe, .v_lst_Billete, True, Nothing, False)
                If frmb.ShowDialog = DialogResult.OK Then
                    .v_lst_Billete = frmb.Tag
                    dgvEfectivo.CurrentCell.ToolTipText = .vVerLstBilletes
                End If
                frmb.Dispose()

                ' Revalidates even after a cancel, so the error text matches the line's current
                ' state.
                ValidarBilletesLinea()
            End If
        End With
    End Sub
    Private Sub ValidarBilletesLinea()
        With CType(dgvEfectivo.CurrentRow.DataBoundItem, transferencia_linea)
            ' Flags an error when all three conditions hold: the currency id is not 1, the account
            ' has a client cash payment form, and the denominations do not add up to importe.
            ' Example: importe 150 with notes 100 and 20 sums to 120, giving "Indique los
            ' billetes"; adding a 20 and a 10 clears it.
            If .Cuenta.moneda_id <> 1 And (.v_lst_Billete.Sum(Function(x) x.denominacion) <> .importe) And (.Cuenta.lst_FormaPago.Find(Function(x) x.aplicable.Contains("CLIENTE") And x.tipo = "EFECTIVO") IsNot Nothing) Then
                dgvEfectivo.CurrentRow.Cells(colEfBilletes.Name).ErrorText = "Indique los billetes"
            Else
                dgvEfectivo.CurrentRow.Cells(colEfBilletes.Name).ErrorText = ""
            End If
        End With
    End Sub
    Private Sub btnBuscarCheques_Click(sender As Object, e As EventArgs) Handles btnBuscarCheques.Click

        ' Passes the dialog the cheques already on this transfer.
        Dim dlg As New DlgCheque(True, Cls.Transferencia.lst_TransferenciaLinea.Where(Function(tl) tl.cheque_id > 0).Select(Function(tl) tl.Cheque).ToList, True, True, False, False)

        If dlg.ShowDialog = DialogResult.OK Then
            ' Tag holds either one cheque or a collection of cheques.
            If dlg.Tag.GetType() = GetType(cheque) Then
                Cls.AgregarTransferenciaLinea(CType(dlg.Tag, cheque))
            Else
                For Each chq As cheque In dlg.Tag
                    ' In a multiple selection, only cheques whose latest movement state has effect
                    ' INGRESO are added; the rest are reported and skipped. A single cheque is
                    ' added without this check.
                    If chq.vUltimoMovimiento.Movimiento_estado.efecto = "INGRESO" Then
                        Cls.AgregarTransferenciaLinea(chq)
                    Else
                        MessageBox.Show("Atencion, el Cheque Nro:" & chq.nro_cheque & " por " & chq.importe & " de " & chq.titular_cuenta & ", No puede ser transferido", "Atencion", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Next
            End If

            ' The earlier ToList copy does not see additions, so the filtered list is rebuilt and
            ' rebound.
            bgsCheques.DataSource = Cls.Transferencia.lst_TransferenciaLinea.Where(Function(tl) tl.cheque_id > 0).ToList
            bgsCheques.ResetBindings(False)
            CalcularTotal()
        End If
    End Sub
    Private Sub btnBuscarCupones_Click(sender As Object, e As EventArgs) Handles btnBuscarCupones.Click
        Dim opc = ClsVariablesSesion.Instancia
        Dim dlg As New DlgCupones(opc, False, Cls.Transferencia.lst_TransferenciaLinea.Where(Function(tl) tl.pago_tarjeta_id > 0).Select(Function(tl) tl.Pago_tarjeta).ToList, True, False, False, True, False)


        If dlg.ShowDialog = DialogResult.OK Then
            ' Same single-or-many handling of Tag as for cheques, with no state check on coupons.
            If GetType(pago_tarjeta) = dlg.Tag.GetType() Then
                Cls.AgregarTransferenciaLinea(CType(dlg.Tag, pago_tarjeta))
            Else
                For Each tar As pago_tarjeta In dlg.Tag
                    Cls.AgregarTransferenciaLinea(tar)
                Next
            End If

            bgsCupones.DataSource = Cls.Transferencia.lst_TransferenciaLinea.Where(Function(tl) tl.pago_tarjeta_id > 0).ToList
            bgsCupones.ResetBindings(False)
            CalcularTotal()
        End If
    End Sub
    Private Sub btnQuitarCheque_Click(sender As Object, e As EventArgs) Handles btnQuitarCheque.Click

        ' Position is -1 when the grid has no rows.
        If bgsCheques.Position > -1 Then
            Try
                ' Removes the selected line from the shared list; any exception is shown and the
                ' rest of the block is skipped.
                Cls.Transferencia.lst_TransferenciaLinea.Remove(CType(bgsCheques(bgsCheques.Position), transferencia_linea))
                bgsCheques.DataSource = Cls.Transferencia.lst_TransferenciaLinea.Where(Function(tl) tl.cheque_id > 0).ToList
                bgsCheques.ResetBindings(False)
                CalcularTotal()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

        End If
    End Sub
    Private Sub btnQuitarCupon_Click(sender As Object, e As EventArgs) Handles btnQuitarCupon.Click

        If bgsCupones.Position > -1 Then
            Try
                Cls.Transferencia.lst_TransferenciaLinea.Remove(CType(bgsCupones(bgsCupones.Position), transferencia_linea))
                bgsCupones.DataSource = Cls.Transferencia.lst_TransferenciaLinea.Where(Function(tl) tl.pago_tarjeta_id > 0).ToList
                bgsCupones.ResetBindings(False)
                CalcularTotal()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub
    Private Sub dgvEfectivo_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles dgvEfectivo.EditingControlShowing
        Dim txt As TextBox = e.Control
        ' Removing before adding keeps exactly one KeyPress handler when the same editing TextBox
        ' is shown again.
        RemoveHandler txt.KeyPress, AddressOf validarImporte
        AddHandler txt.KeyPress, AddressOf validarImporte
    End Sub
    Private Sub validarImporte(sender As Object, e As KeyPressEventArgs)
        Select Case dgvEfectivo.CurrentCell.ColumnIndex
            ' Only the importe column is filtered, to decimal input with 2 places.
            Case colEfImporte.Index
                e.KeyChar = FuncUtiles.contDecimal(CType(sender, TextBox), e.KeyChar, False, 2)
        End Select
    End Sub
    Private Sub dgvEfectivo_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles dgvEfectivo.Validating

        ' Any banknote error cancels validation, which also makes ValidateChildren in Accept
        ' return False.
        For Each row As DataGridViewRow In dgvEfectivo.Rows
            If row.Cells(colEfBilletes.Name).ErrorText <> "" Then
                e.Cancel = True
                Return
            End If
        Next
    End Sub
    Private Sub txtComprobante_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtComprobante.KeyPress
        e.KeyChar = FuncUtiles.contDecimal(Me.txtComprobante, e.KeyChar, True, 2)
    End Sub
    Private Sub txtComprobante_Leave(sender As Object, e As EventArgs) Handles txtComprobante.Leave
        ' An empty entry or "0" falls back to the proposed next number; any other entry is padded
        ' to 8 characters.
        If txtComprobante.Text = "0" Or txtComprobante.TextLength = 0 Then
            txtComprobante.Text = FuncUtiles.CerosAIzq(transferencia.UltimoNro, 8, "0", True)
        Else
            txtComprobante.Text = FuncUtiles.CerosAIzq(txtComprobante.Text, 8, "0", True)
        End If
    End Sub
    Private Sub btoAceptar_Click(sender As Object, e As EventArgs) Handles btoAceptar.Click
        ' Refreshes the displayed time before validating and saving.
        lblFechaHora.Text = ClsMain.FechaHora.ToString

        Dim r As Boolean
        If Me.ValidateChildren() Then
            With Cls.Transferencia
                .nro_transferencia = txtComprobante.Text
                .sucursal_destino = cbxDestino.SelectedValue
                .fechahora_origen = ClsMain.FechaHora
                .EstadoFila = "N"c

                ' The default button is No; answering No returns before any transaction, with the
                ' header fields already written to the transfer.
                If MessageBox.Show("¿Confirma la transferencia a " & .SucursalDestino.v_EmpresaSucursal & " por un total de $" & .v_total_transferencia & "?", "Confirmación", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Exit Sub
            End With

            ' The transaction must be started before saving, because gettrn is used to commit or
            ' roll back.
            Cls.IniciarTrn()

            Try
                Cls.PersistirTransferencia(0, 0, True, "")
                Cls.gettrn.Commit()
                r = True
            Catch ex As Exception
                ' On any failure the work is rolled back and the form stays open with its data, so
                ' the user can try again.
                Cls.gettrn.Rollback()
                MessageBox.Show("Ha ocurrido un error. Consulte al administrador del sistema." & vbCrLf & vbCrLf & "Detalle: " & vbCrLf & ex.Message)
            End Try

            ' The report and the close happen only after a successful commit.
            If r Then
                MessageBox.Show("La transferencia se ha realizado con éxito", "Éxito")
                Dim frmc As New FrmConsultaReports
                With frmc
                    ' The report opens in the same MDI parent as this form.
                    .MdiParent = Me.MdiParent
                    .ReporteTransferencia(Cls.Transferencia)
                    .Show()
                End With
                Me.Close()
            End If
        End If

    End Sub
    Private Sub btoCancelar_Click(sender As Object, e As EventArgs) Handles btoCancelar.Click
        Me.Close()
    End Sub
End Class
