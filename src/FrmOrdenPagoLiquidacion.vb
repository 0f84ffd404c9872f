' A Windows Forms dialog that builds a supplier payment order together with its settlement. It
' loads the supplier's ledger entries up to a cut-off date and lets the user tick entries, add
' surcharges, taxes, advances, withholdings and payments. CalcularTotales runs after each change
' and enables Accept only when the selected entries minus the payments come to exactly zero. That
' balance is kept in diferencia and handed to the payment dialog. Accept saves the payment order
' and the settlement in one transaction opened on ClsPagoProveedor, so both commit or both roll
' back.
Option Compare Text

Imports System.ComponentModel

Public Class FrmOrdenPagoLiquidacion

    ''' <summary>
    ''' Holds the order being built, the ledger entry lists, the current withholding and the open
    ''' transaction, and every handler reads and writes through it.
    ''' </summary>
    Protected ClsPagoProveedor As New ClsPagosProveedores

    Dim bgsComprobantes As New BindingSource
    Dim bgsFormaPago As New BindingSource

    ''' <summary>
    ''' Selected entries total minus payments total, set only by CalcularTotales and offered to
    ''' DlgPagoProveedor as the amount still to pay.
    ''' </summary>
    Dim diferencia As Decimal
    ''' <summary>
    ''' Modeless detail window, kept so that a second double-click closes it and grid selection
    ''' changes refresh it.
    ''' </summary>
    Dim DlgDetalleOrdenPago As FrmDetalleOrdenPago

    ''' <summary>
    ''' Collapsed and expanded heights of gbxRetenciones; the 84-pixel difference (110 - 26) is
    ''' moved between the withholdings box and the payments box.
    ''' </summary>
    Dim min As Integer = 26
    Dim max As Integer = 110

    ''' <summary>
    ''' The session singleton is set before anything reads it, and the supplier and its id are
    ''' placed on the order so that the search run by Load has a supplier to query.
    ''' </summary>
    Public Sub New(P As modEntities.proveedor, VarSes As modEntities.ClsVariablesSesion)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        modEntities.ClsVariablesSesion.Instancia = VarSes
        With ClsPagoProveedor
            .OrdenPago.Proveedor = P
            .OrdenPago.proveedor_id = P.id
        End With
    End Sub

    Private Sub FrmOrdenPago_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        modEstilos.ClsEstilo.AplicarEstilo(Me, modEntities.ClsVariablesSesion.Instancia)

        dgvComprobantes.AutoGenerateColumns = False
        dgvRetenciones.AutoGenerateColumns = False
        dgvFormaPago.AutoGenerateColumns = False
        With ClsPagoProveedor

            ' After every change to the payments list the handlers call ResetBindings on this
            ' source so that the grid reads the list again.
            bgsFormaPago.DataSource = .OrdenPago.lst_PagoProv
            dgvFormaPago.DataSource = bgsFormaPago
            bgsFormaPago.ResetBindings(False)
            ' The proposed order number comes from ReturnLastNro, padded by CerosAIzq; the user
            ' may edit it, and it is checked again on Accept.
            txtNroOrden.Text = modFunciones.FuncUtiles.CerosAIzq(.OrdenPago.ReturnLastNro)
            dtpHasta.Value = .LastDay
        End With

        ' Runs the search straight away so the grid is filled on open; the handler ignores sender
        ' and e, so passing Nothing is harmless.
        btnBuscar_Click(Nothing, Nothing)

        Me.ActiveControl = txtNroOrden
        txtNroOrden.Focus()
    End Sub

    Private Sub FrmOrdenPago_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape and F9 both go through the exit confirmation. F10 saves only while Accept is
        ' enabled, which means the balance is zero. Ctrl+A is matched on KeyData, so no other
        ' modifier may be held.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.F9 Then
            btnCancelar_Click(Nothing, Nothing)
        ElseIf e.KeyCode = Keys.F10 AndAlso btnAceptar.Enabled Then
            btnAceptar_Click(Nothing, Nothing)
        ElseIf e.KeyData = (Keys.Control Or Keys.A) Then
            btnAgregarPago_Click(Nothing, Nothing)
        ElseIf e.KeyCode = Keys.F3 Then
            btnBuscar_Click(Nothing, Nothing)
        End If

    End Sub

    Private Sub dgvComprobantes_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvComprobantes.CellDoubleClick
        ' Header cells report RowIndex -1, and those clicks are ignored.
        If e.RowIndex < 0 OrElse dgvComprobantes.CurrentCell Is Nothing Then Exit Sub
        ' A double-click on the selection column ticks or unticks the entry, and any other column
        ' opens the detail; totals are recomputed in both cases.
        If dgvComprobantes.CurrentCell.ColumnIndex = colSeleccionado.Index Then
            With CType(dgvComprobantes.CurrentRow.DataBoundItem, modEntities.libro_diario)
                .v_Seleccionado = Not .v_Seleccionado
            End With
        Else
            VerDetalle()
        End If
        CalcularTotales()
    End Sub

    Private Sub VerDetalle()
        ' Works as a toggle: if there is no window, or it is hidden, a new one opens for the
        ' current row; otherwise it is closed, and the reference is dropped once it is no longer
        ' visible.
        If DlgDetalleOrdenPago Is Nothing OrElse Not DlgDetalleOrdenPago.Visible Then
            DlgDetalleOrdenPago = New FrmDetalleOrdenPago(CType(dgvComprobantes.CurrentRow.DataBoundItem, modEntities.libro_diario), True)
            DlgDetalleOrdenPago.Show()
        Else
            DlgDetalleOrdenPago.Close()
            If DlgDetalleOrdenPago.Visible = False Then
                DlgDetalleOrdenPago = Nothing
            End If
        End If
    End Sub

    Protected Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
        With ClsPagoProveedor

            ' Refills lstLibroDiario for the supplier up to dtpHasta, then binds the grid to the
            ' refreshed list and updates the totals.
            .FillCuentasApagar(.OrdenPago.Proveedor, dtpHasta.Value)
            bgsComprobantes.DataSource = .lstLibroDiario
            dgvComprobantes.DataSource = bgsComprobantes

            CalcularTotales()
        End With
    End Sub

    Private Sub dgvComprobantes_SelectionChanged(sender As Object, e As EventArgs) Handles dgvComprobantes.SelectionChanged
        ' The detail window follows the grid only while it is open and a row is current.
        If (DlgDetalleOrdenPago IsNot Nothing) Then
            If DlgDetalleOrdenPago.Visible AndAlso dgvComprobantes.CurrentRow IsNot Nothing Then
                DlgDetalleOrdenPago.CargarDetalle(dgvComprobantes.CurrentRow.DataBoundItem)
            End If
        End If
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        ' ValidateChildren runs control validation before any save checks.
        If Me.ValidateChildren = True Then
            If ClsPagoProveedor.listaLibroDiarioSeleccionados.Count = 0 Then
                MessageBox.Show("No ha seleccionado ningún comprobante", "Error vacio", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                If MessageBox.Show("¿Esta seguro que desea Guardar la Orden de Pago y su correspondiente Liquidación?", "Guardar Orden Pago/LLiquidación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    ' guardar
                    With ClsPagoProveedor.OrdenPago

                        ' The typed number is used unless it already exists, in which case it is
                        ' replaced by the next number from ReturnLastNro, padded to 8 characters
                        ' with "0".
                        .nro_orden = txtNroOrden.Text
                        If .nroRepetido Then
                            MessageBox.Show("El Nro. de Orden ya existe, se cambiará por el Nro.: " & modFunciones.FuncUtiles.CerosAIzq(ClsPagoProveedor.OrdenPago.ReturnLastNro, 8, "0", True))
                            .nro_orden = modFunciones.FuncUtiles.CerosAIzq(ClsPagoProveedor.OrdenPago.ReturnLastNro, 8, "0", True)
                        End If

                        .fechahora = dtpFecha.Value
                        Dim es_ok As Boolean
                        ' The transaction starts before both persist calls so that the order and
                        ' the settlement share it. After an exception es_ok stays False, the form
                        ' remains open and the user can try again.
                        ClsPagoProveedor.IniciarTrn()
                        Try
                            ' Copies the current selection into the property that
                            ' PresistirOrdenPago works from.
                            ClsPagoProveedor.lstLibroDiarioSeleccionados = ClsPagoProveedor.listaLibroDiarioSeleccionados
                            ClsPagoProveedor.PresistirOrdenPago(True)


                            ' The settlement is persisted from the same OrdenPago object that was
                            ' just saved.
                            Dim gast As New ClsGastos
                            gast.OrdenPago = ClsPagoProveedor.OrdenPago
                            gast.PersistirLiquidacion()

                            ClsPagoProveedor.gettrn.Commit()
                            es_ok = True
                            MessageBox.Show("La Orden de Pago y la Liquidación " & vbNewLine & "se han Guardado Corrctamente.", "Guardado Correctamente", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Catch ex As Exception
                            es_ok = False
                            ClsPagoProveedor.gettrn.Rollback()
                            MessageBox.Show("Ocurrió un Error al Guardar la Orden de Pago. " & vbNewLine & ex.Message, "Error al Guardar", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End Try

                        If es_ok Then
                            Me.DialogResult = Windows.Forms.DialogResult.OK
                            Me.Close()
                        End If
                    End With
                End If
            End If
        End If

    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        If MessageBox.Show("¿Esta seguro que desea salir?", "¿Salir?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Me.Close()
        End If
    End Sub

    Private Sub btnRetenciones_Click(sender As Object, e As EventArgs) Handles btnRetenciones.Click
        ' Expanding raises the box to max, moves its top up by 84 and shrinks gbxPagos by 84, so
        ' the bottom edges stay in place, then fits the grid inside. Collapsing reverses the same
        ' 84-pixel shift.
        If gbxRetenciones.Height < max Then

            gbxRetenciones.Height = max
            gbxRetenciones.Top = gbxRetenciones.Top - (max - min)
            gbxPagos.Height = gbxPagos.Height - (max - min)
            btnRetenciones.Image = My.Resources.Resources.down

            dgvRetenciones.Height = (gbxRetenciones.Height - dgvRetenciones.Top) - dgvRetenciones.Margin.Bottom
        Else
            gbxRetenciones.Height = min
            gbxRetenciones.Top = gbxRetenciones.Top + (max - min)
            gbxPagos.Height = gbxPagos.Height + (max - min)
            btnRetenciones.Image = My.Resources.Resources.up
        End If
    End Sub

#Region "RETENCIONES"

    Private Sub dgvRetenciones_SelectionChanged(sender As Object, e As EventArgs) Handles dgvRetenciones.SelectionChanged
        ' Keeps OrdenPagoRetencion in step with the current row, because the modify and remove
        ' handlers act on it.
        If dgvRetenciones.CurrentRow IsNot Nothing Then
            ClsPagoProveedor.OrdenPagoRetencion = dgvRetenciones.CurrentRow.DataBoundItem
        Else
            ClsPagoProveedor.OrdenPagoRetencion = Nothing
        End If
    End Sub

    Private Sub cmsRetenciones_Opening(sender As Object, e As CancelEventArgs) Handles cmsRetenciones.Opening
        ' Modify and remove are offered only when a withholding row is current.
        If dgvRetenciones.CurrentRow IsNot Nothing Then
            btnModificarRetencion.Enabled = True
            btnQuitarRetencion.Enabled = True
        Else
            btnModificarRetencion.Enabled = False
            btnQuitarRetencion.Enabled = False
        End If
    End Sub

    Private Sub btnAgregarRetencion_Click(sender As Object, e As EventArgs) Handles btnAgregarRetencion.Click
        ' The dialog receives the order and the withholding types already on it, and returns the
        ' new withholding in Tag. Clearing and resetting DataSource makes the grid read the list
        ' again, which raises DataBindingComplete and updates the totals.
        Dim fopr As New FrmOrdenPagoRetencion(modEntities.ClsVariablesSesion.Instancia, ClsPagoProveedor.OrdenPago, ClsPagoProveedor.OrdenPago.lst_OrdenPagoRetencion.Select(Function(x) x.Retencion).ToList, Nothing, Nothing, 0D)
        If fopr.ShowDialog = Windows.Forms.DialogResult.OK Then
            dgvRetenciones.DataSource = Nothing
            ClsPagoProveedor.OrdenPago.lst_OrdenPagoRetencion.Add(fopr.Tag)
            dgvRetenciones.DataSource = ClsPagoProveedor.OrdenPago.lst_OrdenPagoRetencion
        End If
    End Sub

    Private Sub btnModificarRetencion_Click(sender As Object, e As EventArgs) Handles btnModificarRetencion.Click
        ' The current withholding is passed in for editing, and on OK the grid is rebound so it
        ' shows the changes.
        Dim fopr As New FrmOrdenPagoRetencion(modEntities.ClsVariablesSesion.Instancia, ClsPagoProveedor.OrdenPago, ClsPagoProveedor.OrdenPago.lst_OrdenPagoRetencion.Select(Function(x) x.Retencion).ToList, ClsPagoProveedor.OrdenPagoRetencion, Nothing, 0D)
        If fopr.ShowDialog = Windows.Forms.DialogResult.OK Then
            dgvRetenciones.DataSource = Nothing
            dgvRetenciones.DataSource = ClsPagoProveedor.OrdenPago.lst_OrdenPagoRetencion
        End If
    End Sub

    Private Sub btnQuitarRetencion_Click(sender As Object, e As EventArgs) Handles btnQuitarRetencion.Click
        dgvRetenciones.DataSource = Nothing
        ' Removes the withholding tracked by the SelectionChanged handler.
        ClsPagoProveedor.OrdenPago.lst_OrdenPagoRetencion.Remove(ClsPagoProveedor.OrdenPagoRetencion)
        dgvRetenciones.DataSource = ClsPagoProveedor.OrdenPago.lst_OrdenPagoRetencion
    End Sub

    ''' <summary>
    ''' Every rebinding of the withholdings grid recalculates the totals.
    ''' </summary>
    Private Sub dgvRetenciones_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvRetenciones.DataBindingComplete
        CalcularTotales()
    End Sub

    Private Sub AgregarRecargoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AgregarRecargoToolStripMenuItem.Click
        ' The first flag is set here, the second in the tax handler and the third in the advance
        ' handler. The line returned in Tag is appended to lst_OrdenPagoLinea.
        Dim far As New FrmAgregarRecargo(True, False, False, "", Date.MinValue, False)
        If far.ShowDialog = Windows.Forms.DialogResult.OK Then
            ClsPagoProveedor.OrdenPago.lst_OrdenPagoLinea.Add(far.Tag)
            bgsComprobantes.ResetBindings(False)
            CalcularTotales()
        End If
    End Sub

    Private Sub AgregarImpuestoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AgregarImpuestoToolStripMenuItem.Click
        Dim far As New FrmAgregarRecargo(False, True, False, "", Date.MinValue, False)
        If far.ShowDialog = Windows.Forms.DialogResult.OK Then
            ClsPagoProveedor.OrdenPago.lst_OrdenPagoLinea.Add(far.Tag)
            bgsComprobantes.ResetBindings(False)
            CalcularTotales()
        End If
    End Sub

    Private Sub cmsPagos_Opening(sender As Object, e As CancelEventArgs) Handles cmsPagos.Opening
        ' Position is -1 when the payments list is empty, and remove is then disabled.
        If bgsFormaPago.Position > -1 Then
            btnQuitarPago.Enabled = True
        Else
            btnQuitarPago.Enabled = False
        End If
    End Sub

    Private Sub btnAgregarPago_Click(sender As Object, e As EventArgs) Handles btnAgregarPago.Click
        Dim opp As New Form

        ' Sums the payments whose payment type is "ANTICIPO". With Option Compare Text in effect
        ' this match ignores case.
        Dim acum As Decimal = ClsPagoProveedor.OrdenPago.lst_PagoProv.Where(Function(p) p.Forma_pago.tipo = "ANTICIPO").Select(Function(p) p.importe).Sum

        ' The dialog returns the new payment in Tag.
        opp = New DlgPagoProveedor(diferencia, ClsPagoProveedor.OrdenPago.Proveedor, acum)
        If opp.ShowDialog = DialogResult.OK Then
            ClsPagoProveedor.OrdenPago.lst_PagoProv.Add(opp.Tag)
            bgsFormaPago.ResetBindings(False)
            CalcularTotales()
        End If
    End Sub

    Private Sub btnQuitarPago_Click(sender As Object, e As EventArgs) Handles btnQuitarPago.Click
        ' Removes the payment at the binding source's current position.
        ClsPagoProveedor.OrdenPago.lst_PagoProv.Remove(bgsFormaPago(bgsFormaPago.Position))
        bgsFormaPago.ResetBindings(False)
        CalcularTotales()
    End Sub

#End Region

    Private Sub btnAgregarAnticipo_Click(sender As Object, e As EventArgs) Handles btnAgregarAnticipo.Click
        Dim far As New FrmAgregarRecargo(False, False, True, "", Date.MinValue, False)
        If far.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' An advance is added already ticked and with an "ANTICIPO: " prefix, so it counts in
            ' the totals at once.
            CType(far.Tag, modEntities.libro_diario).v_Seleccionado = True
            CType(far.Tag, modEntities.libro_diario).comprobante = "ANTICIPO: " & CType(far.Tag, modEntities.libro_diario).comprobante
            ClsPagoProveedor.lstLibroDiario.Add(far.Tag)
            bgsComprobantes.ResetBindings(False)
            CalcularTotales()
        End If
    End Sub

    Private Sub CalcularTotales()
        ' Adds up v_ImporteAcreedor over the selected entries only.
        Dim tot As Decimal = ClsPagoProveedor.listaLibroDiarioSeleccionados.Sum(Function(l) l.v_ImporteAcreedor)
        lblTotalComprobantes.Text = String.Format("{0:c}", tot)

        Dim totretenciones As Decimal = ClsPagoProveedor.OrdenPago.lst_OrdenPagoRetencion.Sum(Function(x) x.importe_retenido)
        ' The withholdings box caption shows the total only when it is above zero. Withholdings do
        ' not enter diferencia.
        gbxRetenciones.Text = IIf(totretenciones > 0, ": " & String.Format("{0:c}", totretenciones), "")

        Dim totalPagos As Decimal
        ' Payments are summed by ImportePeso.
        For Each p As modEntities.pago_prov In ClsPagoProveedor.OrdenPago.lst_PagoProv
            totalPagos += p.ImportePeso
        Next
        lblTotalPagos.Text = String.Format("{0:c}", totalPagos)

        ' For example, selected entries of 1500 against payments of 1000 and 500 give 0, shown in
        ' green with Accept enabled; a single payment of 1000 gives 500, shown in red with Accept
        ' disabled.
        diferencia = tot - totalPagos
        lblDiferencia.Text = String.Format("{0:c}", diferencia)

        If diferencia = 0 Then
            lblDiferencia.ForeColor = Color.Green
            btnAceptar.Enabled = True
        Else
            lblDiferencia.ForeColor = Color.Red
            btnAceptar.Enabled = False
        End If

    End Sub

End Class
