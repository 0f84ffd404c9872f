Imports modEntidades = modEntities.ClsEntidades
Imports modFunciones.ClsFunciones
Imports modEntities.ClsEntidades

Imports modEnumeraciones
Imports System.ComponentModel
Imports modEntities
Imports modPermisos.MyPermissions
Imports MySql.Data.MySqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmCobranzas
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Holds the receipt being built and the client. Every grid, total and save step reads or
    ''' changes Cls.Recibo.
    ''' </summary>
    Protected Friend Cls As ClsCobranzas
    Private ClsCom As Object

    ''' <summary>
    ''' These binding sources are not declared WithEvents, so any of their events must be wired with
    ''' AddHandler rather than a Handles clause.
    ''' </summary>
    Protected bgsPagos As BindingSource
    Protected bgsLineas As BindingSource

    ''' <summary>
    ''' These flags start as False and SaldoActual starts at 0 until code assigns them.
    ''' </summary>
    Protected AgruparPorCuenta As Boolean
    ''' <summary>
    ''' Set in Load only when Cls.SaldoEnRecibo has a value, and shown in lblSaldo.
    ''' </summary>
    Private SaldoActual As Decimal
    Protected marcarVencidas As Boolean
    Protected MostrarPorCuenta As Boolean
    Protected cuentaQuita As Integer

    ''' <summary>
    ''' Passed to DlgCuotasCliente when the instalments are chosen. It stays False unless a derived
    ''' form sets it.
    ''' </summary>
    Protected mostrarCategoriaProcesoCuotas As Boolean

    ''' <summary>
    ''' Dim at class level declares a Private field, so this field, FormatoVtoFactura and
    ''' lstUsuariosCobradores are hidden from derived forms, unlike the Protected fields.
    ''' </summary>
    Dim refrescarPV As Boolean

    Protected agruparLineas As Boolean

    Dim FormatoVtoFactura As String

    Private usaReciboMulticolor As Boolean

    ''' <summary>
    ''' This list is Nothing until it is created, so it must be instantiated before items are added.
    ''' </summary>
    Dim lstUsuariosCobradores As List(Of usuario)
    Friend WithEvents cbxRadUsuarios As Telerik.WinControls.UI.RadDropDownList

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form always releases its handle and child controls, even
        ' if disposing the component container throws.
        Try
            ' components stays Nothing when no container-owned components were added. Managed
            ' objects are only disposed on the explicit Dispose path, because on the finalizer
            ' path they may already be collected.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub


    ''' <summary>
    ''' The constructor's arguments are kept here until Load, which copies them onto Cls.Recibo and
    ''' Cls.Orden.
    ''' </summary>
    Private conciliadoRecibo As Boolean
    Private ordenRecibo As orden

    ''' <summary>
    ''' A new receipt for the client. conciliado is its colour (True: official, False: test);
    ''' orden, when given, is linked to the receipt on save; the rest say how the client's
    ''' instalments are offered (grouped by account, overdue ones marked, the account shown).
    ''' </summary>
    Public Sub New(cli As cliente, conciliado As Boolean, ClsVarSes As ClsVariablesSesion, orden As orden,
                   AgruparPorCuenta As Boolean, marcarVencidas As Boolean, MostrarPorCuenta As Boolean)
        InitializeComponent()
        ' Each form gets its own ClsCobranzas, built from the given session, so two open receipts
        ' do not share state.
        Cls = New ClsCobranzas(ClsVarSes)
        Cls.Cliente = cli
        conciliadoRecibo = conciliado
        ordenRecibo = orden
        Me.AgruparPorCuenta = AgruparPorCuenta
        Me.marcarVencidas = marcarVencidas
        Me.MostrarPorCuenta = MostrarPorCuenta
    End Sub

    ''' <summary>
    ''' Fills in the receipt's fixed header, binds both grids to its lists, and loads the collector,
    ''' type and point-of-sale choices. It then refreshes the grids so the totals start at zero.
    ''' </summary>
    Private Sub FrmCobranzas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        modEstilos.ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        With Cls.Recibo
            .conciliado = conciliadoRecibo
            .Cliente = Cls.Cliente
            .cliente_id = Cls.Cliente.id
            .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
            .tipo_recibo = "COBRANZA"
            .tipo = "X"
            ' Both lists are created here, before the binding sources wrap them, so the grids
            ' always bind to non-null lists.
            .lst_ReciboLinea = New List(Of recibo_linea)
            .lst_Pago = New List(Of pago)
        End With
        ' Cls.Orden is assigned only when an order was given, so a receipt with no order leaves it
        ' untouched.
        If ordenRecibo IsNot Nothing Then Cls.Orden = ordenRecibo
        Me.Text = If(conciliadoRecibo, "Cobranza", "Cobranza (Recibo Prueba)")
        lblClienteNyA.Text = Cls.Cliente.ApeyNom
        lblCUIT.Text = CStr(Cls.Cliente.Entidad.nro_documento)
        Dim saldoEnRecibo = Cls.SaldoEnRecibo
        lblSaldo.Visible = saldoEnRecibo.HasValue
        If saldoEnRecibo.HasValue Then
            ' When SaldoEnRecibo is True, the balance is filtered by the receipt's colour. When it
            ' is False, an empty Boolean? is passed, so no colour is given.
            SaldoActual = Cls.Cliente.Saldo(If(saldoEnRecibo.Value, conciliadoRecibo, New Boolean?))
            lblSaldo.Text = String.Format("Saldo: {0:c}", SaldoActual)
        End If

        ' Turned off so that only the designer's columns show, not one column per property of
        ' recibo_linea or pago.
        dgvReciboLinea.AutoGenerateColumns = False
        dgvPago.AutoGenerateColumns = False
        bgsLineas = New BindingSource With {.DataSource = Cls.Recibo.lst_ReciboLinea}
        bgsPagos = New BindingSource With {.DataSource = Cls.Recibo.lst_Pago}
        dgvReciboLinea.DataSource = bgsLineas
        dgvPago.DataSource = bgsPagos
        dgvReciboLinea.ContextMenuStrip = cmsConceptos

        dtpFechaRecibo.Value = ClsMain.FechaHoy
        With cbxUsuario
            .DropDownStyle = ComboBoxStyle.DropDownList
            .ValueMember = "id"
            .DisplayMember = "AyN"
            .DataSource = ClsEnumerados.Instancia.lst_UsuariosSucursalActivos
            ' The logged-in user is preselected as the collector. The user can still pick another
            ' active user of the branch.
            .SelectedValue = ClsVariablesSesion.Instancia.Usuario.id
        End With

        ' Points of sale as FrmConciliarReciboPrueba offers them: the cash box's, or the branch's
        ' collection ones that are not web-service ones, of the receipt's colour and fiscal use.
        Dim imprimeFiscal As String = parametro.GetValor("RECIBO IMP FISCAL", 0, "Indica si los recibos se imprimen por la impresora Fiscal. 1 (SI), 0 (NO), Vacio (AMBOS)")
        ' A numeric parameter becomes True or False, and anything else becomes Nothing. Below,
        ' GetValueOrDefault(True) lets both "1" and an empty value admit fiscal points, while "0"
        ' keeps only the non-fiscal ones.
        Dim bImprimeFiscal As Boolean? = If(IsNumeric(imprimeFiscal), CType(CBool(imprimeFiscal), Boolean?), Nothing)
        Dim lstPtovta As List(Of pto_vta)
        ' With a valid cash box and a real operation (id above 0), only that box's points of sale
        ' are offered. Otherwise the branch's list is filtered instead.
        If ClsVariablesSesion.Instancia.Usuario.CajaValida(False) AndAlso ClsVariablesSesion.Instancia.CajaOperacion.id > 0 Then
            lstPtovta = (From cpv In ClsVariablesSesion.Instancia.CajaOperacion.Caja.lstCajaPtoVta
                         Where cpv.Pto_vta.conciliado = conciliadoRecibo AndAlso (bImprimeFiscal.GetValueOrDefault(True) OrElse Not cpv.Pto_vta.vEsFiscal)
                         Select cpv.Pto_vta).ToList
        Else
            lstPtovta = (From pt In ClsEnumerados.Instancia.lstPtoVtaSucursal
                         Where pt.conciliado = conciliadoRecibo AndAlso pt.pto_vta_grupo_id = pto_vta_grupo.Cobranza AndAlso
                               (bImprimeFiscal.GetValueOrDefault(True) OrElse Not pt.vEsFiscal) AndAlso Not pt.v_FEWebService AndAlso Not pt.v_Baja).ToList
        End If
        ' The warning does not close the form. With no items, BuscarNumeroRecibo returns early and
        ' btnAceptar_Click stops at its point-of-sale check.
        If lstPtovta.Count = 0 Then
            MessageBox.Show("No hay puntos de venta disponibles para registrar el recibo. Consulte para que se le asignen los puntos de venta.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        With cbxTipo
            .DataSource = ClsEnumerados.Instancia.lst_Recibo_Tipo
            .Text = "X"
            ' The type can be changed only on official receipts. Test receipts keep "X".
            .Enabled = conciliadoRecibo
        End With
        With cbxPtoVta
            .ValueMember = "id"
            .DisplayMember = "vNro"
            .DataSource = lstPtovta
            ' The combo is enabled only when there is more than one choice.
            .Enabled = lstPtovta.Count > 1
        End With
        btnCuotas.Enabled = True
        RefrescarGrillas()
    End Sub

    ''' <summary>
    ''' Called after every change to the lines or payments. The grids are rebound, and the totals,
    ''' the difference and btnAceptar are recomputed.
    ''' </summary>
    Private Sub RefrescarGrillas()
        ' Setting DataSource to Nothing first forces a full rebind. The lists are changed in
        ' place, and lst_Pago is even replaced by EditarPagos, and a plain List(Of T) raises no
        ' change notifications.
        bgsLineas.DataSource = Nothing
        bgsLineas.DataSource = Cls.Recibo.lst_ReciboLinea
        bgsPagos.DataSource = Nothing
        bgsPagos.DataSource = Cls.Recibo.lst_Pago
        ActualizarTotales()
    End Sub

    ''' <summary>Lines minus payments, rounded to cents.</summary>
    Private ReadOnly Property Diferencia As Decimal
        Get
            ' Positive means more is owed, negative means overpaid. For example, lines of 150.004
            ' against payments of 150 give 0.004, which rounds to 0, so the receipt counts as paid
            ' exactly.
            Return Math.Round(Cls.Recibo.lst_ReciboLinea.Sum(Function(l) l.importe) - Cls.Recibo.lst_Pago.Sum(Function(p) p.ImportePesos), 2)
        End Get
    End Property

    Private Sub BuscarNumeroRecibo()
        ' Returns early while no point of sale is chosen or the value is not a number, for example
        ' while the combo has no items.
        If cbxPtoVta.SelectedValue Is Nothing OrElse Not IsNumeric(cbxPtoVta.SelectedValue) Then Return
        ' Type and point of sale are written to the receipt first, because Cls.ReturnLastNro is
        ' called right after with no arguments.
        Cls.Recibo.tipo = cbxTipo.Text
        Cls.Recibo.pto_vta_id = CInt(cbxPtoVta.SelectedValue)
        Cls.Recibo.PtoVta = Nothing
        txtNroRecibo.Text = modFunciones.FuncUtiles.CerosAIzq(Cls.ReturnLastNro, 8, "0", True)
    End Sub

    Private Sub cbxTipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxTipo.SelectedIndexChanged
        BuscarNumeroRecibo()
    End Sub

    Private Sub cbxPtoVta_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbxPtoVta.SelectedValueChanged
        Dim pv = TryCast(cbxPtoVta.SelectedItem, pto_vta)
        ' The printer is checked only for fiscal points that have a fiscal configuration
        ' (pto_vta_id above 0).
        If pv IsNot Nothing AndAlso pv.vEsFiscal AndAlso pv.PtoVtaFiscal.pto_vta_id > 0 Then
            If Not Cls.iFiscal.ControlarSiTieneFiscal(pv.PtoVtaFiscal) Then
                MessageBox.Show("No puedo establecer la comunicacion con la impresora Fiscal", "Error Comunicacion", MessageBoxButtons.OK, MessageBoxIcon.Error)
                If cbxPtoVta.Items.Count > 1 Then
                    ' Moves to the neighbouring item: from index 0 to 1, otherwise to the previous
                    ' one. This fires this handler again for the new item, which is why Exit Sub
                    ' skips the number lookup here.
                    cbxPtoVta.SelectedIndex = If(cbxPtoVta.SelectedIndex = 0, 1, cbxPtoVta.SelectedIndex - 1)
                End If
                Exit Sub
            ElseIf cbxTipo.Text = "T" AndAlso cbxTipo.Items.Count > 1 Then
                cbxTipo.SelectedIndex = If(cbxTipo.SelectedIndex = 0, 1, cbxTipo.SelectedIndex - 1)
            End If
        End If
        BuscarNumeroRecibo()
    End Sub

    Private Sub txtNroRecibo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNroRecibo.KeyPress
        ' Only digits and control keys such as Backspace reach the box.
        If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub btnCuotas_Click(sender As Object, e As EventArgs) Handles btnCuotas.Click
        ' The same lst_LibroDiarioBlack list is passed in that btnQuitarLinea_Click trims, so the
        ' dialog sees which entries are already on the receipt.
        Dim dlg As New DlgCuotasCliente(Cls.Cliente, Cls.Recibo.conciliado, Cls.lst_LibroDiarioBlack, AgruparPorCuenta, True,
                                        marcarVencidas, mostrarCategoriaProcesoCuotas, MostrarPorCuenta)
        If dlg.ShowDialog() = DialogResult.OK Then
            ' The dialog returns the chosen entries in its Tag. Nothing is added when it is
            ' cancelled.
            Cls.AgregarCuotasARecibo(CType(dlg.Tag, List(Of libro_diario)))
            RefrescarGrillas()
        End If
    End Sub

    Private Sub btnQuitarLinea_Click(sender As Object, e As EventArgs) Handles btnQuitarLinea.Click
        Dim rl = TryCast(dgvReciboLinea.CurrentRow?.DataBoundItem, recibo_linea)
        If rl Is Nothing Then Return
        Cls.Recibo.lst_ReciboLinea.Remove(rl)
        ' The line's entry is removed from lst_LibroDiarioBlack too, so that list keeps matching
        ' the lines that remain.
        If rl.libro_diario_tmp IsNot Nothing Then Cls.lst_LibroDiarioBlack.Remove(rl.libro_diario_tmp)
        RefrescarGrillas()
    End Sub

    Private Sub btnModificarImporte_Click(sender As Object, e As EventArgs) Handles btnModificarImporte.Click
        Dim rl = TryCast(dgvReciboLinea.CurrentRow?.DataBoundItem, recibo_linea)
        If rl Is Nothing Then Return
        ' ModificarImporteLinea takes only the new amount, so the line it changes must be set on
        ' Cls first.
        Cls.ReciboLinea = rl
        Dim frm As New modFunciones.FrmIngresar("Indique el importe a cobrar:", "Importe", rl.importe, "D"c, 0D, True, True)
        If frm.ShowDialog() = DialogResult.OK Then
            Cls.ModificarImporteLinea(CDec(frm.Tag))
            RefrescarGrillas()
        End If
    End Sub

    ''' <summary>The client's credit (advances) becomes a CREDITO A FAVOR payment, up to what is owed.</summary>
    Private Sub btnBuscarAnticipos_Click(sender As Object, e As EventArgs) Handles btnBuscarAnticipos.Click
        Dim fp = ClsEnumerados.Instancia.Formas_Pago.Find(Function(x) x.nombre.ToUpper.Contains("CREDITO A FAVOR"))
        If fp Is Nothing Then
            MessageBox.Show("No existe la forma de pago CREDITO A FAVOR.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        Dim yaUsado = Cls.Recibo.lst_Pago.Where(Function(p) p.forma_pago_id = fp.id).Sum(Function(p) p.ImportePesos)
        ' A credit is a negative balance on the form's account for the client's entity, hence the
        ' minus sign. What this receipt already uses is subtracted. For example, a balance of -300
        ' with 100 already used leaves 200.
        Dim credito = -libro_diario.getSaldoAFecha(ClsVariablesSesion.Instancia.getConn, fp.cuenta_id, entidad_id:=Cls.Cliente.entidad_id) - yaUsado
        If credito <= 0 Then
            MessageBox.Show("El cliente no tiene anticipos disponibles.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        ' The amount is capped at what is still owed. With 200 of credit and a difference of 150,
        ' the payment is 150. If nothing is owed, Max gives 0 and nothing is added.
        Dim importe = Math.Min(credito, Math.Max(Diferencia, 0))
        If importe <= 0 Then Return
        Cls.Recibo.lst_Pago.Add(New pago With {.Forma_pago = fp, .forma_pago_id = fp.id, .importe = importe})
        RefrescarGrillas()
    End Sub

    ''' <summary>Opens the payments editor on the receipt (only those forms when soloFormas is given).</summary>
    Private Sub EditarPagos(soloFormas As List(Of Integer))
        ' Only a result that is a FrmPagos gets the colour and voucher type set on it.
        Dim frm = modPermisos.ClsPermisos.loadForm(New FrmPagos(soloFormas, Cls.Recibo), False)
        If TypeOf frm Is FrmPagos Then
            With CType(frm, FrmPagos)
                .Conciliado = Cls.Recibo.conciliado
                .ComprobanteFormaPago = "COBRANZA"
            End With
        End If
        ' A form with an MdiParent cannot be shown modally with ShowDialog, so it is detached
        ' first.
        frm.MdiParent = Nothing
        If frm.ShowDialog() = DialogResult.OK AndAlso frm.Tag IsNot Nothing Then
            ' The editor's list replaces the receipt's, without the rows marked "D". Because the
            ' list object changes, RefrescarGrillas must rebind bgsPagos.
            Cls.Recibo.lst_Pago = CType(frm.Tag, List(Of pago)).Where(Function(p) p.EstadoFila <> "D"c).ToList
            RefrescarGrillas()
        End If
    End Sub

    Private Sub btnAgregarPago_Click(sender As Object, e As EventArgs) Handles btnAgregarPago.Click, btnModificarPago.Click
        ' An empty list puts no limit on the payment forms. Both Agregar and Modificar open the
        ' same editor.
        EditarPagos(New List(Of Integer))
    End Sub

    Private Sub btnCheques_Click(sender As Object, e As EventArgs) Handles btnCheques.Click
        ' The editor offers only forms whose tipo contains CHEQUE.
        EditarPagos(ClsEnumerados.Instancia.Formas_Pago.Where(Function(f) f.tipo.ToUpper.Contains("CHEQUE")).Select(Function(f) f.id).ToList)
    End Sub

    Private Sub btnQuitarPago_Click(sender As Object, e As EventArgs) Handles btnQuitarPago.Click
        Dim p = TryCast(dgvPago.CurrentRow?.DataBoundItem, pago)
        If p Is Nothing Then Return
        Cls.Recibo.lst_Pago.Remove(p)
        RefrescarGrillas()
    End Sub

    Private Sub btnAnularCupon_Click(sender As Object, e As EventArgs) Handles btnAnularCupon.Click
        Dim p = TryCast(dgvPago.CurrentRow?.DataBoundItem, pago)
        ' Only card payments can be voided here. Any other row is ignored without a message.
        If p Is Nothing OrElse Not p.Forma_pago.tipo.ToUpper.Contains("TARJETA") Then Return
        If MessageBox.Show("¿Anular el cupón " & p.PagoTarjeta.cupon & " de " & p.vFormaPago & "?", "Anular Cupón", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Cls.Recibo.lst_Pago.Remove(p)
            RefrescarGrillas()
        End If
    End Sub

    ''' <summary>A cheque of a voided receipt (last movement CHEQUE COMPROBANTE ANULADO) is taken again as payment.</summary>
    Private Sub btnChequeSComprobante_Click(sender As Object, e As EventArgs) Handles btnChequeSComprobante.Click
        Dim estado = movimiento_estado.getIdEstado("CHEQUE COMPROBANTE ANULADO")
        ' Cheques already taken as a payment in this receipt are left out, so the same cheque
        ' cannot be added twice.
        Dim cheques = cheque.FillList(ClsVariablesSesion.Instancia.getConn).
            Where(Function(c) c.v_UltimoMovimientoSuc.movimiento_estado_id = estado AndAlso
                      Not Cls.Recibo.lst_Pago.Exists(Function(p) p.ChequeMovimiento.cheque_id = c.id)).ToList
        Dim fp = ClsEnumerados.Instancia.Formas_Pago.Find(Function(f) f.tipo = "CHEQUE TERCERO")
        ' The same message is shown when no CHEQUE TERCERO form exists, since the cheque could not
        ' be recorded without one.
        If cheques.Count = 0 OrElse fp Is Nothing Then
            MessageBox.Show("No hay cheques de comprobantes anulados.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        ' The first cheque is preselected. The chosen cheque comes back in the form's Tag.
        Dim frm As New modFunciones.FrmIngresar("Elija el cheque:", "Cheque", cheques, "id", "nro_cheque", CStr(cheques.First.id))
        If frm.ShowDialog() = DialogResult.OK Then
            Dim ch = CType(frm.Tag, cheque)
            ' The cheque's whole amount is taken as the payment, and it is linked to the cheque
            ' through a new cheque_movimiento.
            Cls.Recibo.lst_Pago.Add(New pago With {.Forma_pago = fp, .forma_pago_id = fp.id, .importe = ch.importe,
                                                   .ChequeMovimiento = New cheque_movimiento With {.cheque_id = ch.id, .Cheque = ch}})
            RefrescarGrillas()
        End If
    End Sub

    ''' <summary>What was paid over the total goes back to the client in cash.</summary>
    Private Sub btnVuelto_Click(sender As Object, e As EventArgs) Handles btnVuelto.Click
        ' Uses the first EFECTIVO form whose moneda_id is at most 1.
        Dim fp = ClsEnumerados.Instancia.Formas_Pago.Find(Function(f) f.tipo = "EFECTIVO" AndAlso f.moneda_id <= 1)
        If Diferencia >= 0 OrElse fp Is Nothing Then Return
        ' Diferencia is negative here, so the change is a negative payment. For example, lines of
        ' 100 with payments of 120 give -20, and after this payment the difference is 0.
        Cls.Recibo.lst_Pago.Add(New pago With {.Forma_pago = fp, .forma_pago_id = fp.id, .importe = Diferencia, .vuelto = True})
        RefrescarGrillas()
    End Sub

    Private Sub cmsConceptos_Opening(sender As Object, e As CancelEventArgs) Handles cmsConceptos.Opening
        Dim hayLinea = dgvReciboLinea.CurrentRow IsNot Nothing
        btnQuitarLinea.Enabled = hayLinea
        btnModificarImporte.Enabled = hayLinea
        ' Advances can only be looked for while something is still owed.
        btnBuscarAnticipos.Enabled = Diferencia > 0
    End Sub

    Private Sub cmsPagos_Opening(sender As Object, e As CancelEventArgs) Handles cmsPagos.Opening
        Dim p = TryCast(dgvPago.CurrentRow?.DataBoundItem, pago)
        ' Payment entries are offered only once the receipt has lines. The cheque options follow
        ' the same rule.
        btnAgregarPago.Enabled = Cls.Recibo.lst_ReciboLinea.Count > 0
        btnCheques.Enabled = btnAgregarPago.Enabled
        btnChequeSComprobante.Enabled = btnAgregarPago.Enabled
        btnModificarPago.Enabled = p IsNot Nothing
        btnQuitarPago.Enabled = p IsNot Nothing
        btnAnularCupon.Enabled = p IsNot Nothing AndAlso p.Forma_pago.tipo.ToUpper.Contains("TARJETA")
        btnVuelto.Enabled = Diferencia < 0
    End Sub

    Private Sub dgvReciboLinea_SelectionChanged(sender As Object, e As EventArgs) Handles dgvReciboLinea.SelectionChanged
        Dim rl = TryCast(dgvReciboLinea.CurrentRow?.DataBoundItem, recibo_linea)
        ' Keeps Cls.ReciboLinea on the selected row, the line that ModificarImporteLinea works on.
        If rl IsNot Nothing Then Cls.ReciboLinea = rl
    End Sub

    Private Sub dgvPago_SelectionChanged(sender As Object, e As EventArgs) Handles dgvPago.SelectionChanged
        Dim p = TryCast(dgvPago.CurrentRow?.DataBoundItem, pago)
        ' Keeps Cls.Pago on the selected payment row.
        If p IsNot Nothing Then Cls.Pago = p
    End Sub

    ''' <summary>Totals and the difference; Aceptar only when lines are paid exactly.</summary>
    Private Sub dgvReciboLinea_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvReciboLinea.DataBindingComplete, dgvPago.DataBindingComplete
        ' Handles both grids, so both are recoloured whenever either one rebinds.
        For Each row As DataGridViewRow In dgvReciboLinea.Rows
            Dim rl = TryCast(row.DataBoundItem, recibo_linea)
            ' Dates not later than 1900 count as unset and are never marked. A due date before
            ' today turns the row red when marcarVencidas is on.
            If rl IsNot Nothing AndAlso marcarVencidas AndAlso rl.vencimiento.Date < ClsMain.FechaHoy AndAlso rl.vencimiento > #1/1/1900# Then
                row.DefaultCellStyle.ForeColor = Color.Firebrick
            End If
        Next
        For Each row As DataGridViewRow In dgvPago.Rows
            Dim p = TryCast(row.DataBoundItem, pago)
            If p IsNot Nothing AndAlso p.vuelto Then row.DefaultCellStyle.ForeColor = Color.Firebrick
        Next
        ActualizarTotales()
    End Sub

    Private Sub ActualizarTotales()
        gbxLineas.Text = String.Format("Cuotas: {0:c}", Cls.Recibo.lst_ReciboLinea.Sum(Function(l) l.importe))
        gbxPagos.Text = String.Format("Forma de Pago: {0:c}", Cls.Recibo.lst_Pago.Sum(Function(p) p.ImportePesos))
        lblDiferencia.Text = String.Format("Diferencia: {0:c}", Diferencia)
        lblDiferencia.ForeColor = If(Diferencia = 0, Color.LightGreen, Color.Red)
        ' Matches the checks in btnAceptar_Click: there must be at least one line and a difference
        ' of exactly 0.
        btnAceptar.Enabled = Diferencia = 0 AndAlso Cls.Recibo.lst_ReciboLinea.Count > 0
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>Writes the receipt, its lines, payments and entries in one transaction, then prints it.</summary>
    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        ErrorProvider1.Clear()
        ' The checks are repeated here, and each one marks its control and stops at the first
        ' failure.
        If Cls.Recibo.lst_ReciboLinea.Count = 0 Then
            ErrorProvider1.SetError(btnCuotas, "Agregue las cuotas a cobrar")
            Return
        End If
        If Diferencia <> 0 Then
            ErrorProvider1.SetError(lblDiferencia, "Los pagos deben cubrir exactamente el total del recibo")
            Return
        End If
        ' The number is empty when no point of sale ever gave one.
        If cbxPtoVta.SelectedValue Is Nothing OrElse txtNroRecibo.Text = "" Then
            ErrorProvider1.SetError(cbxPtoVta, "Elija el punto de venta")
            Return
        End If
        If cbxUsuario.SelectedValue Is Nothing Then
            ErrorProvider1.SetError(cbxUsuario, "Elija el cobrador")
            Return
        End If
        With Cls.Recibo
            .pto_vta_id = CInt(cbxPtoVta.SelectedValue)
            .PtoVta = Nothing
            .tipo = cbxTipo.Text
            ' CInt drops any leading zeros typed by the user before the number is formatted again,
            ' and the point of sale's vNro is prefixed with a dash.
            .nro_recibo = .PtoVta.vNro & "-" & modFunciones.FuncUtiles.CerosAIzq(CInt(txtNroRecibo.Text), 8, "0", True)
            ' The date comes from the picker and the time of day from the clock, so a back-dated
            ' receipt still gets a time.
            .fechahora = dtpFechaRecibo.Value.Date.Add(ClsMain.FechaHora.TimeOfDay)
            .usuario_id = CInt(cbxUsuario.SelectedValue)
            .Usuario = Nothing
            .observaciones = txtObservaciones.Text.Trim
        End With
        Dim guardado As Boolean = False
        ' The transaction is opened before anything is written, so the lines, payments and entries
        ' are saved together or not at all.
        Cls.IniciarTrn()
        Try
            Cls.PersistirCobranza(True)
            ' Fiscal printing runs before Commit, so an exception from it also rolls back what was
            ' saved.
            If Cls.Recibo.PtoVta.vEsFiscal AndAlso Cls.iFiscal.ControlarSiTieneFiscal(Cls.Recibo.PtoVta.PtoVtaFiscal) Then
                Cls.iFiscal.ReciboOficial(Cls.Recibo)
            End If
            Cls.gettrn.Commit()
            guardado = True
        Catch ex As Exception
            Cls.gettrn.Rollback()
            ' The id is set back to 0 after a rollback, because any id the receipt got refers to a
            ' row that no longer exists.
            Cls.Recibo.id = 0
            MessageBox.Show("Ha ocurrido un error al intentar guardar los datos." & vbNewLine & ex.Message, "Error al Guardar", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
        If guardado Then
            ' Printing, the refresh event and closing happen only after a commit. A failed save
            ' leaves the form open so the user can retry.
            Cls.ImprimirRecibo()
            RaiseEvent RefreshNeeded(ClsEnumerados.MotivoRefresh.COBRANZAS)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

End Class
