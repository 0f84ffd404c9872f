Imports modReportes
Imports modEntities
Imports modFunciones
Imports modComunicacion
Imports System.Xml.Serialization

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmPago
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents so the Handles clauses in this class can bind to it.
    ''' Assigning a new instance to one of these fields moves its handlers to the new control.
    ''' </summary>
    Friend WithEvents NUDValeCuotas As NumericUpDown
    Friend WithEvents txtValeComprobante As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents cbxConvenio As ComboBox
    Friend WithEvents Label15 As Label
    Friend WithEvents txtPagueseA As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents GBRetencion As GroupBox
    Friend WithEvents cbxRetencion As ComboBox
    Friend WithEvents txtNroRetencion As TextBox
    Friend WithEvents dtpFechaRetencion As DateTimePicker
    Friend WithEvents Label19 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents txtImporteNeto As TextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents lblImporteRetenido As Label
    Friend WithEvents GBCuentaDigital As GroupBox
    Friend WithEvents cbxCuentaDigital As ComboBox
    Friend WithEvents txtNroCupon As TextBox
    Friend WithEvents Label27 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents lblSaldo As Label
    Friend WithEvents lblRecargo As Label
    Friend WithEvents cbxBancoSucursalCuenta As ComboBox
    Friend WithEvents txtComprobanteCtaCte As TextBox
    Friend WithEvents lblComprobanteCtaCte As Label
    ''' <summary>
    ''' A second ErrorProvider beside erpError. Each clears only the icons it set itself, so an
    ''' error set through one stays visible after the other is cleared.
    ''' </summary>
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents cbxMesPrimerVencimiento As ComboBox
    Friend WithEvents pbxAutorizVencCtaCte As PictureBox
    Friend WithEvents lblLeyendaCC As Label
    Friend WithEvents colPFcuotas As DataGridViewTextBoxColumn
    Friend WithEvents importeDataGridView As DataGridViewTextBoxColumn
    Friend WithEvents colInteres As DataGridViewTextBoxColumn
    Friend WithEvents colVencimiento As DataGridViewTextBoxColumn
    Friend WithEvents GBTranferenciaCruzada As GroupBox
    Friend WithEvents dtpFechaTransCruzada As DateTimePicker
    Friend WithEvents txtNroReferenciaTransCruzada As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents lblNonbreProvDestinatario As Label
    Friend WithEvents btnBuscarProveedor As Button
    Friend WithEvents lblProveedor As Label

    ''' <summary>
    ''' These Boolean flags start as False until code sets them.
    ''' </summary>
    Dim PreFactura As Boolean
    Dim BSCheque As BindingSource
    Dim BSPagoTarjeta As BindingSource
    Dim CuentaCte As Boolean
    ''' <summary>
    ''' Starts as Date.MinValue until assigned. Comparing against it before then does not mean no
    ''' date was chosen.
    ''' </summary>
    Dim fecha As Date
    Dim inhabilitarImporte As Boolean
    ''' <summary>
    ''' These hold the bank's banco_id, the plan's cuota and the posnet id that were chosen before
    ''' the card list was rebuilt. cbxTarjeta_SelectedIndexChanged writes and reads them. Zero means
    ''' there is nothing to restore.
    ''' </summary>
    Dim BancoIdSeleccionado As Integer
    Dim CuotaSeleccionado As Integer
    Dim PosnetIdSeleccionado As Integer
    ''' <summary>
    ''' btnCancelar_Click copies the parts of the payment back from this object. While it is
    ''' Nothing, cancelling leaves Cls.Pago as the form's handlers left it.
    ''' </summary>
    Dim pagoBackup As pago
#Region "Secciones"
    ''' <summary>The client the payment is of; its "CLIENTE.OPERA CON" methods are the visible ones.</summary>
    Private ReadOnly Property PagoCliente As cliente
        Get
            Return Cls.Cliente
        End Get
    End Property

    ''' <summary>
    ''' Gives the chosen method's tipo, trimmed and in upper case, or "" when nothing is chosen.
    ''' Every Select Case and Contains test below compares it with upper-case literals. An empty
    ''' selection matches none of them and hides every group.
    ''' </summary>
    Private ReadOnly Property TipoSeleccionado As String
        Get
            If cbxFormaPago.SelectedItem Is Nothing Then Return ""
            Return CType(cbxFormaPago.SelectedItem, forma_pago).tipo.Trim.ToUpper
        End Get
    End Property

    ''' <summary>Types whose payment goes into a company bank account (GBDeposito).</summary>
    Private Function EsPagoACuenta(tipo As String) As Boolean
        ' The match is exact. So "TRANSFERENCIA CRUZADA" is not in the list: it uses its own group
        ' box and never GBDeposito.
        Return {"TRANSFERENCIA", "TRANSFERENCIA A RENDIR", "DEPOSITO", "MERCADOPAGO QR"}.Contains(tipo)
    End Function

    ''' <summary>Shows only the group box of the chosen payment type (they lie on top of each other).</summary>
    Private Sub MostrarGrupo()
        ' The type is read once so that every visibility below is decided from the same selection.
        Dim tipo As String = TipoSeleccionado
        ' Contains lets "CHEQUE TERCERO" and "E-CHEQ CHEQUE TERCERO" both show the cheque group.
        GBCheque.Visible = tipo.Contains("CHEQUE")
        GBTarjeta.Visible = tipo = "TARJETA"
        GBCuentaCte.Visible = tipo = "CTA CTE"
        GBVale.Visible = tipo = "VALE"
        ' Any tipo containing "RETENCION" shows the withholding group. CargarDatos and TomarPago
        ' rely on this visibility to pick the withholding branch.
        GBRetencion.Visible = tipo.Contains("RETENCION")
        ' Both digital-account tipos and "PAGOTIC" share one group. CargarDatos and TomarPago then
        ' choose the digital branch from this visibility.
        GBCuentaDigital.Visible = tipo.Contains("CUENTA DIGITAL") OrElse tipo = "PAGOTIC"
        GBTranferenciaCruzada.Visible = tipo = "TRANSFERENCIA CRUZADA"
        ' Cash may also be deposited straight into a company account.
        chkDeposito.Visible = tipo = "EFECTIVO"
        ' Unchecking a hidden box keeps a non-cash type from inheriting a deposit. A change from
        ' True to False raises CheckedChanged, which calls MostrarGrupo once more. That nested
        ' call ends at once, because the box is then already False.
        If Not chkDeposito.Visible Then chkDeposito.Checked = False
        ' This must come after the unchecking above, because it reads the box's final state.
        GBDeposito.Visible = EsPagoACuenta(tipo) OrElse chkDeposito.Checked
    End Sub

    ''' <summary>
    ''' Shown runs after the form is first displayed. The groups are laid out here once the combos
    ''' hold their data. Focus then goes to the amount when it can be edited, otherwise to the
    ''' method combo.
    ''' </summary>
    Private Sub FrmPago_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        MostrarGrupo()
        If txtImporte.Enabled Then
            txtImporte.SelectAll()
            txtImporte.Select()
        Else
            cbxFormaPago.Select()
        End If
    End Sub

    Private Sub cbxFormaPago_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxFormaPago.SelectedIndexChanged
        ' Clears every icon set through erpError, but not the one on btnBuscarProveedor, which
        ' ErrorProvider1 owns.
        erpError.Clear()
        lblSaldo.Visible = False
        ' Re-enables Aceptar. RestringirSaldoCtaCte may have turned it off for a previously chosen
        ' current-account method.
        btnAceptar.Enabled = GBPago.Enabled
        MostrarGrupo()
        ' With no selection MostrarGrupo has already hidden every group, so nothing more is
        ' prepared.
        If cbxFormaPago.SelectedItem Is Nothing Then Return
        Dim fp As forma_pago = cbxFormaPago.SelectedItem
        ' The bills link is offered for any method whose moneda_id is other than 1.
        lklBilletes.Visible = fp.moneda_id <> 1
        Select Case TipoSeleccionado
            Case "CHEQUE TERCERO", "E-CHEQ CHEQUE TERCERO"
                ' A third-party cheque cannot carry a future issue date. This also bounds the
                ' value CargarDatos may load into the picker.
                dtpFechaEmision.MaxDate = FechaHoy
            Case "TARJETA"
                MostrarSeccionTarjeta()
            Case "CTA CTE"
                MostrarSeccionCtaCte()
            Case "ANTICIPO"
                MostrarSeccionAnticipo()
            Case "VALE"
                ' Called with Nothing arguments only to refresh the instalment amount label for
                ' the current amount.
                NUDValeCuotas_ValueChanged(Nothing, Nothing)
        End Select
    End Sub

    Private Sub chkDeposito_CheckedChanged(sender As Object, e As EventArgs) Handles chkDeposito.CheckedChanged
        MostrarGrupo()
    End Sub

    ''' <summary>
    ''' Shows how much of the client's advance is left for this method. Without a client (id 0) the
    ''' balance shown is zero.
    ''' </summary>
    Private Sub MostrarSeccionAnticipo()
        lblSaldo.Visible = True
        Dim saldo As Decimal = 0
        If Cls.Cliente.id > 0 Then
            Dim fp = CType(cbxFormaPago.SelectedItem, forma_pago)
            saldo = Cls.getSaldoAnticipo(fp.Cuenta, Conciliado)
            ' Other payments of this method in the same document use up the balance.
            saldo -= Cls.lstPagos.FindAll(Function(x) x IsNot Cls.Pago AndAlso x.forma_pago_id = fp.id AndAlso x.EstadoFila <> "D"c).Sum(Function(x) x.importe)
        End If
        lblSaldo.Text = String.Format("Saldo {0:c}", saldo)
        ' The number is kept in Tag so that txtImporte_Validating can compare the amount against
        ' it without parsing the label text.
        lblSaldo.Tag = saldo
    End Sub

    Private Sub SetearEstiloGrilla()
        With dgvPlanesFinanciacion
            ' Only the designer columns appear when ControlarCtaCte binds the plan list.
            .AutoGenerateColumns = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False
            .AllowUserToAddRows = False
        End With
        importeDataGridView.DefaultCellStyle.Format = "c2"
        importeDataGridView.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Shows the interest as a plain number followed by a percent sign. For example, 2.5 shows
        ' as "2.5%" and 3 shows as "3%".
        colInteres.DefaultCellStyle.Format = "0.##'%'"
        colInteres.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        colPFcuotas.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
    End Sub

    ''' <summary>Puts an existing payment (Cls.Pago) into the controls.</summary>
    Private Sub CargarDatos()
        With Cls.Pago
            If .forma_pago_id > 0 Then
                ' A payment keeps its own method even when the filters above left it out.
                Dim lst = CType(cbxFormaPago.DataSource, List(Of forma_pago))
                If Not lst.Exists(Function(x) x.id = Cls.Pago.forma_pago_id) Then
                    ' A copy is extended rather than the bound list itself. Assigning the copy
                    ' makes the combo rebind, so the added method can be selected.
                    lst = New List(Of forma_pago)(lst)
                    lst.Add(.Forma_pago)
                    cbxFormaPago.DataSource = lst
                End If
                ' Selecting the method raises cbxFormaPago_SelectedIndexChanged. That handler
                ' shows the group and builds the card lists or the plan grid before the fields
                ' below are filled. This order is why the type is read only after this line.
                cbxFormaPago.SelectedValue = .forma_pago_id
            End If
            Dim tipo = TipoSeleccionado
            If tipo.Contains("CHEQUE") Then
                With .ChequeMovimiento.Cheque
                    txtNroCheque.Text = .nro_cheque
                    txtBanco.Text = .banco
                    If .banco_sucursal_cuenta_id > 0 Then cbxBancoSucursalCuenta.SelectedValue = .banco_sucursal_cuenta_id
                    ' Setting a DateTimePicker value outside MinDate..MaxDate throws. So a stored
                    ' issue date later than the cap set for third-party cheques (today) leaves the
                    ' picker unchanged.
                    If .fecha_emision > dtpFechaEmision.MinDate AndAlso .fecha_emision <= dtpFechaEmision.MaxDate Then dtpFechaEmision.Value = .fecha_emision
                    ' Only the lower bound is checked here. A default (minimum) date leaves the
                    ' picker at its current value.
                    If .vencimiento > dtpVencimiento.MinDate Then dtpVencimiento.Value = .vencimiento
                    If .titular_cuenta <> "" Then txtTitularCuenta.Text = .titular_cuenta
                    If .paguese_a <> "" Then txtPagueseA.Text = .paguese_a
                End With
            ElseIf tipo = "TARJETA" Then
                CargarPagoTarjeta()
            ElseIf tipo = "CTA CTE" Then
                CargarCtaCte()
            ElseIf tipo = "VALE" Then
                ' Convenios are matched by entidad_id, the same value TomarPagoVale stores from
                ' the chosen convenio.
                cbxConvenio.SelectedValue = .PagoVale.entidad_id
                txtValeComprobante.Text = .PagoVale.nro_comprobante
                If .PagoVale.cuotas > 0 Then NUDValeCuotas.Value = .PagoVale.cuotas
                ' The due date is kept as an adicional rather than a column. When it is absent,
                ' Nothing leaves the picker unchanged.
                Dim vto = .PagoVale.getAdicional("vencimiento", GetType(Date))
                If vto IsNot Nothing Then dtpValeVencimiento.Value = vto
            ElseIf tipo = "TRANSFERENCIA CRUZADA" Then
                txtNroReferenciaTransCruzada.Text = .PagoCuenta.nro_referencia
                If .PagoCuenta.fechahora > dtpFechaTransCruzada.MinDate Then dtpFechaTransCruzada.Value = .PagoCuenta.fechahora
                If .PagoCuenta.npProveedorDestinatario IsNot Nothing Then
                    Cls.ProveedorDestinatario = .PagoCuenta.npProveedorDestinatario
                    lblNonbreProvDestinatario.Text = Cls.ProveedorDestinatario.razon_social
                End If
            ElseIf GBRetencion.Visible Then
                cbxRetencion.SelectedValue = .PagoRetencion.retencion_id
                txtNroRetencion.Text = .PagoRetencion.nro_retencion
                If .PagoRetencion.fecha > dtpFechaRetencion.MinDate AndAlso .PagoRetencion.fecha <= dtpFechaRetencion.MaxDate Then dtpFechaRetencion.Value = .PagoRetencion.fecha
                Dim neto = .PagoRetencion.getAdicional("importe_neto")
                If neto IsNot Nothing Then txtImporteNeto.Text = neto.ToString
            ElseIf GBCuentaDigital.Visible Then
                cbxCuentaDigital.SelectedValue = .PagoDigital.cuenta_digital_id
                txtNroCupon.Text = .PagoDigital.nro_cupon
            End If
            ' The company account of a transfer, or of cash deposited.
            If .PagoCuenta.banco_sucursal_cuenta_id > 0 Then
                ' Only cash shows the deposit box, so the box is ticked only then. Transfer and
                ' deposit tipos show GBDeposito because of their type, not because of this box.
                chkDeposito.Checked = chkDeposito.Visible
                cbxCuentaDestino.SelectedValue = .PagoCuenta.banco_sucursal_cuenta_id
                txtNroReferencia.Text = .PagoCuenta.nro_referencia
                If .PagoCuenta.fechahora > dtpFechahoraPagoCuenta.MinDate Then dtpFechahoraPagoCuenta.Value = .PagoCuenta.fechahora
            End If
        End With
    End Sub

    ''' <summary>
    ''' The form's KeyDown sees keys pressed in child controls only when the form's KeyPreview is
    ''' on. Nothing happens while the method combo is empty or locked.
    ''' </summary>
    Private Sub FrmPago_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If cbxFormaPago.DataSource Is Nothing OrElse Not cbxFormaPago.Enabled Then Return
        Dim fps = CType(cbxFormaPago.DataSource, List(Of forma_pago))
        ' A method whose shortcut is the pressed key (e.g. "F5") is chosen.
        Dim elegida = fps.Find(Function(fp) CBool(fp.adicionales AndAlso
                                                fp.adicionales.hasKey("acceso_fp_acceso") AndAlso
                                                fp.adicionales.vToPropAcceso.acceso_fp_acceso.ToUpper = e.KeyCode.ToString.ToUpper))
        If elegida IsNot Nothing Then
            ' Selecting the method by id runs the full change handler, just as a mouse choice
            ' would.
            cbxFormaPago.SelectedValue = elegida.id
            ' Marking the key as handled stops the focused control from also acting on the
            ' shortcut.
            e.Handled = True
        ElseIf TipoSeleccionado = "TARJETA" Then
            ' Otherwise, for a card, the key moves to a card field.
            With CType(cbxFormaPago.SelectedItem, forma_pago)
                ' Each card field has its own configured key. The checks run in this order, so if
                ' two fields share a key, the earlier one wins.
                If .hasAdicional("acceso_tarjeta", e.KeyCode.ToString) Then
                    cbxTarjeta.Focus()
                    cbxTarjeta.DroppedDown = True
                ElseIf .hasAdicional("acceso_posnet", e.KeyCode.ToString) Then
                    cbxPosnet.Focus()
                    cbxPosnet.DroppedDown = True
                ElseIf .hasAdicional("acceso_tarjeta_banco", e.KeyCode.ToString) Then
                    cbxBanco.Focus()
                    cbxBanco.DroppedDown = True
                ElseIf .hasAdicional("acceso_plan", e.KeyCode.ToString) Then
                    cbxPlan.Focus()
                    cbxPlan.DroppedDown = True
                ElseIf .hasAdicional("acceso_lote", e.KeyCode.ToString) Then
                    ' The lot is either picked from a list or typed, depending on which control
                    ' MostrarSeccionTarjeta made visible.
                    If cbxLote.Visible Then
                        cbxLote.Focus()
                        cbxLote.DroppedDown = True
                    Else
                        txtLote.Focus()
                        txtLote.SelectAll()
                    End If
                ElseIf .hasAdicional("acceso_nuevo_lote", e.KeyCode.ToString) Then
                    ' Opens the new-lot dialog, just as clicking the button would.
                    btoNuevoLote.PerformClick()
                ElseIf .hasAdicional("acceso_cupon", e.KeyCode.ToString) Then
                    txtCupon.Focus()
                    txtCupon.SelectAll()
                End If
            End With
        End If
    End Sub
#End Region

#Region "Importe"
    Private Sub txtImporte_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtImporte.KeyPress
        ' Each keystroke is replaced by the character FuncUtiles.contDecimal returns. The same
        ' call with True, 0 filters the cheque and coupon numbers.
        e.KeyChar = FuncUtiles.contDecimal(sender, e.KeyChar, False, 2)
    End Sub

    Private Sub txtImporte_TextChanged(sender As Object, e As EventArgs) Handles txtImporte.TextChanged
        ' While noActualizar is set, or the text is not a number yet (for example empty), no
        ' dependent figure is recomputed.
        If noActualizar OrElse Not IsNumeric(txtImporte.Text) Then Return
        Select Case TipoSeleccionado
            Case "CTA CTE"
                ' Rebuilds the financing plans for the new amount and checks it again against the
                ' client's credit.
                ControlarCtaCte()
            Case "TARJETA"
                ' Recomputes the surcharge and instalment label for the current plan with the new
                ' amount.
                cbxPlan_SelectedIndexChanged(Nothing, Nothing)
            Case "VALE"
                NUDValeCuotas_ValueChanged(Nothing, Nothing)
        End Select
        ' The withheld amount label simply repeats the amount, formatted as currency.
        If GBRetencion.Visible Then lblImporteRetenido.Text = String.Format("{0:c}", CDec(txtImporte.Text))
    End Sub

    Private Sub txtImporte_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtImporte.Validating
        ' The old icon is cleared first, so a value that has been corrected does not keep its
        ' error.
        erpError.SetError(txtImporte, Nothing)
        ' Hidden or locked amounts are never validated, so a payment whose amount was fixed by the
        ' caller passes.
        If Not (txtImporte.Visible AndAlso txtImporte.Enabled) Then Return
        If Not IsNumeric(txtImporte.Text) OrElse CDec(txtImporte.Text) = 0 Then
            erpError.SetError(txtImporte, "Indique el importe")
            ' Cancelling keeps focus on the box, and makes ValidateChildren in btnAceptar_Click
            ' return False.
            e.Cancel = True
            Return
        End If
        If cbxFormaPago.SelectedItem Is Nothing Then Return
        With CType(cbxFormaPago.SelectedItem, forma_pago)
            ' A current account is capped only when the configuration blocks it without credit.
            If .tipo = "CTA CTE" AndAlso Not cfg_Configuracion.Param_BLOQUEA_CTACTE_SIN_CUPO Then Return
            ' The cap applies only to these document kinds, and only when a balance label is
            ' showing with a numeric Tag. Worked example: a balance of 500 and an amount of 600
            ' give the error; an amount of 500 passes.
            If {"FACTURA", "NOTA DE DEBITO", "COBRANZA", "PREFACTURA"}.Contains(ComprobanteFormaPago.ToUpper) _
                AndAlso lblSaldo.Visible AndAlso IsNumeric(lblSaldo.Tag) AndAlso CDec(lblSaldo.Tag) < CDec(txtImporte.Text) Then
                erpError.SetError(txtImporte, "El importe no puede ser superior al saldo de " & .nombre.ToLower)
                e.Cancel = True
            End If
        End With
    End Sub
#End Region

#Region "Cheque"
    Private Sub txtNroCheque_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNroCheque.KeyPress
        e.KeyChar = FuncUtiles.contDecimal(sender, e.KeyChar, True, 0)
    End Sub

    Private Sub txtCheque_TextChanged(sender As Object, e As EventArgs) Handles txtNroCheque.TextChanged, txtBanco.TextChanged
        ' The error icon goes away as soon as the user edits the number or the bank.
        erpError.SetError(CType(sender, Control), Nothing)
    End Sub

    Private Sub txtNroCheque_Leave(sender As Object, e As EventArgs) Handles txtNroCheque.Leave
        ' The number is trimmed on leaving the field. The later checks also trim it, so the stored
        ' and compared values agree.
        txtNroCheque.Text = txtNroCheque.Text.Trim
    End Sub

    Private Sub txtCheque_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtNroCheque.Validating, txtBanco.Validating
        erpError.SetError(CType(sender, Control), Nothing)
        With CType(sender, TextBox)
            If Not (.Visible AndAlso .Enabled) Then Return
            If String.IsNullOrWhiteSpace(.Text) Then
                erpError.SetError(CType(sender, Control), "Indique el dato")
                e.Cancel = True
            ElseIf sender Is txtNroCheque AndAlso Not PagoAlCliente Then
                ' The same cheque (number and bank) may not be taken twice.
                If Cls.lstPagos.Exists(Function(x) x IsNot Cls.Pago AndAlso x.EstadoFila <> "D"c AndAlso
                                           x.ChequeMovimiento.Cheque.nro_cheque = txtNroCheque.Text.Trim AndAlso
                                           x.ChequeMovimiento.Cheque.banco.Trim.ToUpper = txtBanco.Text.Trim.ToUpper) Then
                    erpError.SetError(txtNroCheque, "Ya se ha cargado este número de cheque")
                    e.Cancel = True
                ElseIf Cls.Cliente.entidad_id > 0 AndAlso txtNroCheque.Text.Trim <> Cls.Pago.ChequeMovimiento.Cheque.nro_cheque _
                    AndAlso Cls.ChequeRepetido(txtNroCheque.Text.Trim, Cls.Cliente.entidad_id) Then
                    erpError.SetError(txtNroCheque, "Ya existe este número de cheque")
                    e.Cancel = True
                End If
            End If
        End With
    End Sub

    ''' <summary>Marks the control with the message and cancels the validation when the datum is missing; clears it otherwise.</summary>
    Private Sub Exigir(c As Control, falta As Boolean, mensaje As String, e As System.ComponentModel.CancelEventArgs)
        ' Passing Nothing clears the icon. Exigir never sets e.Cancel back to False, so an earlier
        ' cancel in the same pass stands.
        erpError.SetError(c, If(falta, mensaje, Nothing))
        If falta Then e.Cancel = True
    End Sub

    Private Sub cbxBancoSucursalCuenta_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbxBancoSucursalCuenta.Validating
        ' A bank account is required only while the combo is visible. Other cheque cases skip the
        ' check.
        Exigir(cbxBancoSucursalCuenta, cbxBancoSucursalCuenta.Visible AndAlso cbxBancoSucursalCuenta.SelectedItem Is Nothing, "Indique la cuenta bancaria", e)
    End Sub

    Private Sub dtpCheque_ValueChanged(sender As Object, e As EventArgs) Handles dtpFechaEmision.ValueChanged, dtpVencimiento.ValueChanged
        ' The cheque is never due before it is issued.
        If sender Is dtpFechaEmision Then dtpVencimiento.MinDate = dtpFechaEmision.Value.Date
        ' A fresh CancelEventArgs is passed, so a change only shows or clears the icon and never
        ' blocks focus.
        dtpCheque_Validating(sender, New System.ComponentModel.CancelEventArgs)
    End Sub

    Private Sub dtpCheque_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles dtpFechaEmision.Validating, dtpVencimiento.Validating
        ' The error is always shown on the due-date picker, whichever picker raised the event. For
        ' example, an issue date of the 10th with a due date of the 5th is rejected.
        Exigir(dtpVencimiento, CType(sender, DateTimePicker).Visible AndAlso dtpFechaEmision.Value.Date > dtpVencimiento.Value.Date, "La emisión debe ser anterior o igual a la fecha de cobro", e)
    End Sub

    Private Sub TomarCheque()
        With Cls.Pago.ChequeMovimiento.Cheque
            ' A cheque handed to the client is marked as the company's own; any other cheque is
            ' marked as a third party's.
            .pertenece = If(PagoAlCliente, "PROPIO", "TERCERO")
            .nro_cheque = txtNroCheque.Text.Trim
            ' The cheque amount is copied from the payment, so TomarPago must set the payment
            ' amount before calling this, as it does.
            .importe = Cls.Pago.importe
            .fecha_emision = dtpFechaEmision.Value.Date
            .vencimiento = dtpVencimiento.Value.Date
            .titular_cuenta = txtTitularCuenta.Text
            .paguese_a = txtPagueseA.Text
            ' Only tipos starting with "E-CHEQ" mark the cheque as electronic.
            .e_cheq = TipoSeleccionado.StartsWith("E-CHEQ")
            If PagoAlCliente Then
                ' CInt of the selected value is safe here only because
                ' cbxBancoSucursalCuenta_Validating has already required a selection.
                .banco_sucursal_cuenta_id = CInt(cbxBancoSucursalCuenta.SelectedValue)
                ' The related object is cleared so that only the new id describes the account.
                .Banco_Sucursal_Cuenta = Nothing
            Else
                ' A received cheque records the bank as typed, trimmed. That matches how the
                ' duplicate check compares it.
                .banco = txtBanco.Text.Trim
            End If
        End With
    End Sub
#End Region

#Region "Tarjeta"
    Private Sub MostrarSeccionTarjeta()
        ' The lot is typed only while a coupon is being modified.
        txtLote.Visible = modifCupon
        cbxLote.Visible = Not modifCupon
        btoNuevoLote.Visible = Not modifCupon
        ' The message warns without blocking; cbxPosnet_Validating still stops acceptance while no
        ' posnet is chosen.
        If ClsEnumerados.Instancia.lst_PosnetSucursal.Count = 0 Then
            erpError.SetError(cbxPosnet, "No existe un posnet registrado en el sistema.")
        End If
        ' Called with Nothing arguments only to rebuild the bank, posnet and plan lists for the
        ' current card.
        cbxTarjeta_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    Private Sub CargarPagoTarjeta()
        Dim pt = Cls.Pago.PagoTarjeta
        ' Fields are filled only when the payment already has a card plan. The card is selected
        ' first because doing so rebuilds the posnet, bank and plan lists. The posnet then loads
        ' its lots, and only after that can the plan and lot be selected.
        If pt.Tarjeta_Cobro.id > 0 Then
            cbxTarjeta.SelectedValue = pt.Tarjeta_Cobro.tarjeta_id
            cbxPosnet.SelectedValue = pt.Lote_.posnet_id
            cbxPlan.SelectedValue = pt.tarjeta_cobro_id
            txtCupon.Text = pt.cupon
            If cbxLote.Visible Then
                cbxLote.SelectedValue = pt.Lote_.id
                ' Cls.Lote is set directly because setting SelectedValue may leave the lot
                ' unchanged when the id is not in the posnet's open lots.
                Cls.Lote = pt.Lote_
            Else
                txtLote.Text = pt.Lote_.nro_lote
            End If
            If pt.Tarjeta_Banco.banco_id > 0 Then
                ' The bank is found by banco_id because each card has its own tarjeta_banco rows,
                ' so the row ids differ from card to card.
                Dim tb = cbxBanco.Items.Cast(Of tarjeta_banco).FirstOrDefault(Function(i) i.banco_id = pt.Tarjeta_Banco.banco_id)
                If tb IsNot Nothing Then cbxBanco.SelectedItem = tb
            End If
        End If
    End Sub

    Private Sub cbxTarjeta_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxTarjeta.SelectedIndexChanged
        ' The posnet, bank and instalments chosen stay chosen when the card changes (found again by
        ' banco_id and cuota, since the rows are the card's own).
        If cbxPosnet.SelectedValue IsNot Nothing Then PosnetIdSeleccionado = CInt(cbxPosnet.SelectedValue)
        If cbxBanco.SelectedItem IsNot Nothing Then BancoIdSeleccionado = CType(cbxBanco.SelectedItem, tarjeta_banco).banco_id
        If cbxPlan.SelectedItem IsNot Nothing Then CuotaSeleccionado = CType(cbxPlan.SelectedItem, tarjeta_cobro).cuota
        If cbxTarjeta.SelectedItem IsNot Nothing Then
            ' An empty row heads the list so that "no bank" can be chosen. cbxBanco_Validating
            ' rejects it only when the card has banks.
            Dim vacio As New tarjeta_banco
            vacio.Banco.nombre = "(Sin Especificar)"
            Dim lstTarjetaBanco As New List(Of tarjeta_banco) From {vacio}
            lstTarjetaBanco.AddRange(CType(cbxTarjeta.SelectedItem, tarjeta).lst_TarjetaBanco.OrderBy(Function(x) x.Banco.orden))
            With cbxBanco
                .DisplayMember = "v_banco"
                .ValueMember = "id"
                ' Binding the new list raises SelectedValueChanged, which reloads the plans with
                ' the bank now selected.
                .DataSource = lstTarjetaBanco
                Dim BancoDefectoTarjeta As String = parametro.GetValor("BANCO DEFECTO TARJETA", "", "Id del banco por defecto para seleccionar en ventas con Tarjeta.", ClsEnumerados.Acceso.Usuario, "VENTA")
                ' The user's default bank is picked only when it is numeric and is one of this
                ' card's rows. Otherwise the empty row stays selected.
                If IsNumeric(BancoDefectoTarjeta) AndAlso lstTarjetaBanco.Exists(Function(x) x.id = CInt(BancoDefectoTarjeta)) Then .SelectedValue = CInt(BancoDefectoTarjeta)
            End With
            ' A payment still carrying the default date is treated as dated today. Every plan of
            ' the card is then given this coupon date.
            Dim fecha_cupon As Date = If(Cls.Pago.PagoTarjeta.fecha = CDate(dbCOLUMNS.getDefaultValue(GetType(Date))), FechaHoy, Cls.Pago.PagoTarjeta.fecha)
            For Each it As tarjeta_cobro In CType(cbxTarjeta.SelectedItem, tarjeta).lst_TarjetaCobro
                it.v_fecha_cupon = fecha_cupon
            Next
        End If
        With cbxPosnet
            .DisplayMember = "v_Nro_Descripcion"
            .ValueMember = "id"
            Dim tarjeta_id As Integer = If(cbxTarjeta.SelectedValue Is Nothing, 0, CInt(cbxTarjeta.SelectedValue))
            ' "1" means coupons are controlled per branch. Any other value means they are
            ' controlled centrally.
            Dim porSucursal As Boolean = "1" = parametro.GetValor("CONTROL DE CUPONES POR SUCURSAL", "1", """1"" Indica que el control de cupones se realiza en cada sucursal  y 0 en administracion se controla todo", ClsEnumerados.Acceso.Administrador, "CAJA")
            Dim lstPosnet As List(Of posnet)
            ' When a coupon is modified under central control, every posnet of the company is
            ' offered that has a lot holding a card payment. Otherwise only the branch's posnets
            ' that take this card are offered.
            If modifCupon AndAlso Not porSucursal Then
                lstPosnet = ClsEnumerados.Instancia.lst_PosnetEmpresa.FindAll(Function(x) x.lst_Lote.Exists(Function(y) y.lst_pago.Exists(Function(z) z.PagoTarjeta.tarjeta_cobro_id > 0)))
            Else
                ' The branch's posnets that take this card.
                lstPosnet = ClsEnumerados.Instancia.lst_PosnetSucursal.FindAll(Function(x) x.lst_TarjetaComercio.Exists(Function(y) y.tarjeta_comercio.tarjeta_id = tarjeta_id))
            End If
            ' FindAll returns a new list, so the placeholder is inserted without touching the
            ' shared posnet lists. Its id is left at the default, which cbxPosnet_Validating
            ' rejects as 0.
            lstPosnet.Insert(0, New posnet With {.descripcion = "(Seleccionar...)"})
            .DataSource = lstPosnet
            ' The posnet is chosen in this order: the payment's own posnet, then the posnet saved
            ' in the user's settings, then the only real posnet when there is exactly one. The
            ' remembered one below overrides all of these when it is still listed.
            If Cls.Pago.PagoTarjeta.Lote_.posnet_id > 0 Then
                .SelectedValue = Cls.Pago.PagoTarjeta.Lote_.posnet_id
            ElseIf My.Settings.idPosnet > 0 AndAlso lstPosnet.Exists(Function(x) x.id = My.Settings.idPosnet) Then
                .SelectedValue = My.Settings.idPosnet
            End If
            Dim reales = lstPosnet.FindAll(Function(x) x.id <> 0)
            ' A single posnet is chosen and locked.
            .Enabled = reales.Count <> 1
            ' With one real posnet the combo is locked on it, so the placeholder can never remain
            ' selected.
            If reales.Count = 1 Then .SelectedValue = reales.First.id
            FuncUtiles.cbxAjustaAncho(cbxPosnet)
        End With
        ' Worked example: posnet 7 was chosen for one card, and the user switches to a card that
        ' posnet 7 also takes. Posnet 7 stays selected.
        If PosnetIdSeleccionado > 0 AndAlso cbxPosnet.Items.Cast(Of posnet).Any(Function(i) i.id = PosnetIdSeleccionado) Then cbxPosnet.SelectedValue = PosnetIdSeleccionado
        If BancoIdSeleccionado > 0 Then
            Dim tb = cbxBanco.Items.Cast(Of tarjeta_banco).FirstOrDefault(Function(i) i.banco_id = BancoIdSeleccionado)
            If tb IsNot Nothing Then cbxBanco.SelectedItem = tb
        End If
        ' The plans are loaded after the bank is restored, so each plan carries the bank that is
        ' actually selected.
        CargarPlanes()
        If CuotaSeleccionado > 0 Then
            Dim tc = cbxPlan.Items.Cast(Of tarjeta_cobro).FirstOrDefault(Function(i) i.cuota = CuotaSeleccionado)
            If tc IsNot Nothing Then cbxPlan.SelectedItem = tc
        End If
    End Sub

    Private Sub cbxPosnet_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxPosnet.SelectedIndexChanged
        If cbxPosnet.SelectedItem Is Nothing Then Return
        ' Every later step (lots, merchant lookup, coupon check, lot creation) reads the posnet
        ' from Cls.Posnet. So it is updated here, before anything else.
        Cls.Posnet = CType(cbxPosnet.SelectedItem, posnet)
        Cls.lstLotes = Cls.Posnet.LotesAbierto
        With cbxLote
            ' Unbinding first lets the display and value members be set on an empty combo. It also
            ' forces a rebind even when the same list comes back.
            .DataSource = Nothing
            .DisplayMember = "nro_lote"
            .ValueMember = "id"
            .DataSource = Cls.lstLotes
        End With
        FuncUtiles.cbxAjustaAncho(cbxLote)
        ' When a coupon is modified, the typed lot no longer refers to the new posnet, so it is
        ' blanked.
        If modifCupon Then txtLote.Text = ""
        ' A lot already used by another card payment on this posnet is offered first.
        Dim pt = lst_pagosTarj.Find(Function(x) x.lote_id > 0 AndAlso x.Lote_.posnet_id = Cls.Posnet.id)
        If pt IsNot Nothing AndAlso Cls.lstLotes.Exists(Function(l) l.id = pt.lote_id) Then cbxLote.SelectedValue = pt.lote_id
        ' With no lot selected an empty lot is used, so Cls.Lote is never Nothing when
        ' CuponInvalido reads its id.
        Cls.Lote = If(CType(cbxLote.SelectedItem, lote), New lote)
        CargarPlanes()
    End Sub

    Private Sub cbxLote_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxLote.SelectedIndexChanged
        ' The same fallback is used here: an empty lot rather than Nothing, so readers of
        ' Cls.Lote.id never meet a null.
        Cls.Lote = If(CType(cbxLote.SelectedItem, lote), New lote)
    End Sub

    Private Sub cbxPosnet_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbxPosnet.Validating
        ' A posnet id of 0 is the "(Seleccionar...)" placeholder and counts as no choice.
        Exigir(cbxPosnet, cbxPosnet.Visible AndAlso (cbxPosnet.SelectedItem Is Nothing OrElse CInt(cbxPosnet.SelectedValue) = 0), "Indique el posnet", e)
    End Sub

    Private Sub cbxBanco_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbxBanco.SelectedValueChanged
        ' Changing the bank recomputes each plan's best promotion, which can depend on the bank.
        If cbxTarjeta.SelectedItem IsNot Nothing Then CargarPlanes()
    End Sub

    Private Sub cbxBanco_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbxBanco.Validating
        ' A bank is asked for only when the card has banks.
        Exigir(cbxBanco, cbxBanco.Visible AndAlso cbxTarjeta.SelectedItem IsNot Nothing AndAlso CType(cbxTarjeta.SelectedItem, tarjeta).lst_TarjetaBanco.Count > 0 AndAlso (cbxBanco.SelectedValue Is Nothing OrElse CInt(cbxBanco.SelectedValue) = 0), "Indique el banco", e)
    End Sub

    Private Sub CargarPlanes()
        If cbxTarjeta.SelectedItem Is Nothing Then Return
        Dim t = CType(cbxTarjeta.SelectedItem, tarjeta)
        ' The current plan is remembered so it can be selected again after the list is rebound.
        Dim plan_id As Integer = If(cbxPlan.SelectedValue Is Nothing, 0, CInt(cbxPlan.SelectedValue))
        For Each tc As tarjeta_cobro In t.lst_TarjetaCobro.Where(Function(x) x.activo)
            ' Every active plan is given the selected bank, even the empty row, before its best
            ' promotion is recomputed.
            tc.v_tarjeta_banco = CType(cbxBanco.SelectedItem, tarjeta_banco)
            ' The merchant of this card on this posnet, when there is exactly one.
            Dim lst = ClsEnumerados.Instancia.lst_tarjeta_comercio.FindAll(Function(x) x.tarjeta_id = t.id AndAlso x.lst_TarjetacomercioPosnet.Exists(Function(y) y.posnet_id = Cls.Posnet.id))
            tc.v_tarjeta_comercio = If(lst.Count = 1, lst.First, Nothing)
            ' This must follow the two assignments above, because the best promotion is chosen
            ' with the bank and merchant just set.
            tc.CargarMejorPromocion()
        Next
        With cbxPlan
            .DisplayMember = "v_plan_promocion"
            .ValueMember = "id"
            ' Only active plans are listed, ordered by instalments, for example 1, 3, 6 and 12.
            Dim planes = t.lst_TarjetaCobro.Where(Function(tc) tc.activo).OrderBy(Function(tc) tc.cuota).ToList
            .DataSource = planes
            FuncUtiles.cbxAjustaAncho(cbxPlan)
            ' The earlier plan is selected again only if it is still listed. Otherwise the combo
            ' keeps whatever binding selected.
            If plan_id <> 0 AndAlso planes.Exists(Function(x) x.id = plan_id) Then .SelectedValue = plan_id
        End With
    End Sub

    Private Sub cbxPlan_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxPlan.SelectedIndexChanged
        ' The instalment count follows the plan and is never typed. It stays disabled, and the
        ' label is blank while no plan is chosen.
        NUDCuotas.Enabled = False
        lblRecargo.Text = ""
        If cbxPlan.SelectedItem Is Nothing Then Return
        Dim plan As tarjeta_cobro = CType(cbxPlan.SelectedItem, tarjeta_cobro)
        ' The value is clamped because a NumericUpDown throws outside its range. For example, an
        ' 18-instalment plan with a Maximum of 12 sets 12.
        NUDCuotas.Value = Math.Min(Math.Max(plan.cuota, NUDCuotas.Minimum), NUDCuotas.Maximum)
        ' A plan counts as interest free only when it has a real best promotion (id above 0) that
        ' is flagged as interest free.
        Dim sin_interes As Boolean = plan.v_mejor_promocion.id > 0 AndAlso plan.v_mejor_promocion.vAdicSinInteres
        If modifCupon Then
            ' While a coupon is modified the stored surcharge stands.
            lblRecargo.Text = "(" & Cls.Pago.recargo & "%) " & vbNewLine & "Total: " & Math.Round(Cls.Pago.v_total, 2, MidpointRounding.AwayFromZero)
        ElseIf IsNumeric(txtImporte.Text) Then
            ' An interest-free plan shows 0% and asks vImporteCuota and vImporteTotal to leave out
            ' interest. Figures are rounded half away from zero, so 10.005 shows as 10.01.
            lblRecargo.Text = "(" & If(sin_interes, 0, plan.recargo) & "%) " & plan.cuota & " cuotas de $" & Math.Round(plan.vImporteCuota(CDec(txtImporte.Text), Not sin_interes), 2, MidpointRounding.AwayFromZero) & vbNewLine &
                              "Total: " & Math.Round(plan.vImporteTotal(CDec(txtImporte.Text), Not sin_interes), 2, MidpointRounding.AwayFromZero)
        End If
    End Sub

    Private Sub cbxPlan_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbxPlan.Validating
        ' Any plan id of 0 or below is treated as no plan chosen.
        Exigir(cbxPlan, cbxPlan.Visible AndAlso (cbxPlan.SelectedValue Is Nothing OrElse CInt(cbxPlan.SelectedValue) <= 0), "Indique el plan", e)
    End Sub

    Private Sub txtLote_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtLote.Validating
        erpError.SetError(txtLote, Nothing)
        If Not txtLote.Visible Then Return
        ' Val of a non-numeric or "0" lot number gives 0, and that is rejected before the posnet
        ' is asked whether the lot exists.
        If Not IsNumeric(txtLote.Text) OrElse Val(txtLote.Text) = 0 Then
            erpError.SetError(txtLote, "Indique el nro de lote")
            e.Cancel = True
        ElseIf Not Cls.Posnet.ExisteNroLote(CInt(txtLote.Text)) Then
            erpError.SetError(txtLote, "El lote indicado no existe.")
            e.Cancel = True
        End If
    End Sub

    Private Sub btoNuevoLote_Click(sender As Object, e As EventArgs) Handles btoNuevoLote.Click
        ' The lot dialog opens on the current posnet, and on OK it hands the new lot back in its
        ' Tag.
        Dim f As Form = New modTarjeta.FrmLote(ClsVariablesSesion.Instancia, Cls.Posnet)
        If f.ShowDialog(Me) = DialogResult.OK Then
            Dim nuevo = CType(f.Tag, lote)
            ' Switching posnet raises cbxPosnet_SelectedIndexChanged, which replaces Cls.lstLotes.
            ' So the add below goes into the new posnet's list.
            If nuevo.posnet_id <> Cls.Posnet.id Then cbxPosnet.SelectedValue = nuevo.posnet_id
            ' The lot is added only if its id is not there yet, so a lot that is already open is
            ' not listed twice.
            If Not Cls.lstLotes.Exists(Function(l) l.id = nuevo.id) Then Cls.lstLotes.Add(nuevo)
            With cbxLote
                ' The list is rebound so that the combo shows the added lot.
                .DataSource = Nothing
                .DisplayMember = "nro_lote"
                .ValueMember = "id"
                .DataSource = Cls.lstLotes
            End With
            cbxLote.SelectedValue = nuevo.id
            ' Both the list and the typed box get the lot, so it is right whichever of them is
            ' visible.
            txtLote.Text = nuevo.nro_lote
            Cls.Lote = nuevo
        End If
    End Sub

    Private Sub txtCupon_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCupon.KeyPress
        e.KeyChar = FuncUtiles.contDecimal(sender, e.KeyChar, True, 0)
    End Sub

    Private Sub txtCupon_TextChanged(sender As Object, e As EventArgs) Handles txtCupon.TextChanged
        ' A repeated coupon keeps its error until it no longer repeats; any other goes once typed.
        If IsNumeric(txtCupon.Text) AndAlso Val(txtCupon.Text) > 0 Then
            ' GetError returns an empty string when there is no error, so the Contains test is
            ' safe on a clean box.
            If erpError.GetError(txtCupon).Contains("repetido") Then
                ' A repeated coupon is checked again in full while typing. That check may also
                ' rewrite the message, for example to name another receipt.
                If Not CuponInvalido() Then erpError.SetError(txtCupon, Nothing)
            Else
                erpError.SetError(txtCupon, Nothing)
            End If
        End If
    End Sub

    ''' <summary>True (with its error shown) when the coupon is missing or repeated in the lot.</summary>
    Private Function CuponInvalido() As Boolean
        ' Any setting other than "1" turns the check off, so the coupon may then be empty or
        ' repeated.
        If "1" <> parametro.GetValor("VALIDAR CUPON TARJETA", "1", "1=Verifica que el usuario haya cargado el cupón de tarjeta y que no esté repetido. 0=No controla, permite cualquier valor o vacío.", ClsEnumerados.Acceso.Ventas, "VENTA") Then Return False
        If Not IsNumeric(txtCupon.Text) OrElse Val(txtCupon.Text) = 0 Then
            erpError.SetError(txtCupon, "Indique el cupón")
            Return True
        End If
        Dim cupon As Integer = CInt(txtCupon.Text)
        Dim lote_id As Integer = Cls.Lote.id
        ' A typed lot number is looked up on the posnet. An unknown number gives the id of an
        ' empty lot, so the database check below is skipped.
        If txtLote.Visible AndAlso IsNumeric(txtLote.Text) Then lote_id = If(Cls.Posnet.GetLote(CInt(txtLote.Text)), New lote).id
        ' Repeated in the database (another payment with this coupon in this lot).
        If lote_id > 0 Then
            ' A pago with id 0 means the coupon is free in that lot. A hit on the payment being
            ' edited is not a repeat.
            Dim p = Cls.CuponRepetido(lote_id, cupon)
            If p.id > 0 AndAlso p.id <> Cls.Pago.id Then
                If p.recibo_id > 0 Then
                    erpError.SetError(txtCupon, "Cupón repetido (usado en recibo nro " & p.Recibo.nro_recibo & ")")
                ElseIf p.factura_id > 0 Then
                    erpError.SetError(txtCupon, "Cupón repetido (usado en factura nro " & p.Factura.nro_factura & ")")
                Else
                    erpError.SetError(txtCupon, "Cupón repetido")
                End If
                Return True
            End If
        End If
        ' Repeated among the other payments of this document.
        If lst_pagosTarj.Exists(Function(x) x.lote_id = lote_id AndAlso x.cupon = cupon AndAlso x IsNot Cls.Pago.PagoTarjeta) Then
            erpError.SetError(txtCupon, "Cupón repetido en esta factura")
            Return True
        End If
        Return False
    End Function

    ''' <summary>Checked when accepting: a lot chosen and a coupon not repeated.</summary>
    Private Function TarjetaValida() As Boolean
        erpError.SetError(cbxLote, Nothing)
        ' The lot list is checked only while it is visible. A typed lot was already checked by
        ' txtLote_Validating.
        If cbxLote.Visible AndAlso cbxLote.SelectedItem Is Nothing Then
            erpError.SetError(cbxLote, "Indique el nro de lote")
            Return False
        End If
        Return Not CuponInvalido()
    End Function

    Private Sub TomarPagoTarjeta()
        With Cls.Pago.PagoTarjeta
            ' With the coupon check turned off the box may be empty, and Val then stores 0.
            .cupon = CInt(Val(txtCupon.Text))
            .cuotas = CInt(NUDCuotas.Value)
            ' The first save stamps today, and later edits keep the original date.
            ' cbxTarjeta_SelectedIndexChanged uses the same rule for the coupon date.
            If .fecha = CDate(dbCOLUMNS.getDefaultValue(GetType(Date))) Then .fecha = FechaHoy
            .Tarjeta_Cobro = CType(cbxPlan.SelectedItem, tarjeta_cobro)
            .tarjeta_cobro_id = .Tarjeta_Cobro.id
            .Tarjeta_Banco = CType(cbxBanco.SelectedItem, tarjeta_banco)
            ' The empty bank row gives id 0, and a missing bank does too.
            .tarjeta_banco_id = If(.Tarjeta_Banco Is Nothing, 0, .Tarjeta_Banco.id)
            Dim promo = .Tarjeta_Cobro.v_mejor_promocion
            .Tarjeta_Promocion = promo
            .tarjeta_promocion_id = promo.id
            ' The promotion's percentages and cap are stored on the payment itself, as they stood
            ' when it was accepted.
            .porcentaje_banco = promo.porcentaje_banco
            .porcentaje_comercio = promo.porcentaje_comercio
            .porcentaje_tarjeta = promo.porcentaje_tarjeta
            .tope_cliente = promo.tope_cliente
            ' The posnet id is kept as an adicional, since the lot alone may be missing.
            .setAdicional(pago_tarjeta.vNombreAdicPosnetId, Cls.Posnet.id)
            ' The plan's surcharge, unless the promotion is interest free.
            If Not modifCupon Then Cls.Pago.recargo = If(promo.id > 0 AndAlso promo.vAdicSinInteres, 0D, .Tarjeta_Cobro.recargo)
            ' A typed lot number that the posnet does not find gives Nothing. The payment then
            ' keeps its previous lot.
            Dim lote As lote = If(txtLote.Visible, Cls.Posnet.GetLote(CInt(Val(txtLote.Text))), CType(cbxLote.SelectedItem, lote))
            If lote IsNot Nothing Then
                .Lote_ = lote
                .lote_id = lote.id
                Cls.Lote = lote
            End If
            .Pago = Cls.Pago
        End With
        ' Stores this posnet through ClsPago.GuardarUltimoPosnet.
        ClsPago.GuardarUltimoPosnet(Cls.Posnet.id)
    End Sub
#End Region

#Region "Cta Cte"
    Private Sub MostrarSeccionCtaCte()
        ' The voucher number is asked for only when the parameter says so.
        Dim conComprobante = parametro.GetValor("NECESITA COMPROBANTE CTA CTE", "NO", "Habilita la carga de comprobante para los pagos en Cta Cte").ToUpper = "SI"
        txtComprobanteCtaCte.Visible = conComprobante
        txtComprobanteCtaCte.Enabled = conComprobante
        lblComprobanteCtaCte.Visible = conComprobante
        lblComprobanteCtaCte.Enabled = conComprobante
        ' A payment with no instalments yet starts at cuotasCCxDef.
        If Cls.Pago.PagoCtaCte.cuotas = 0 Then Cls.Pago.PagoCtaCte.cuotas = cuotasCCxDef
        ' The grid must be filled for the current amount before a plan can be selected in it.
        ControlarCtaCte()
        SeleccionarPlan(Cls.Pago.PagoCtaCte.cuotas)
    End Sub

    Private Sub SeleccionarPlan(cuotas As Integer)
        ' No row with that number of instalments means the grid's current row is left as it is.
        ' Setting CurrentCell raises SelectionChanged, which proposes the due date.
        Dim fila = dgvPlanesFinanciacion.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) CType(r.DataBoundItem, planes_financiacion).cuota = cuotas)
        If fila IsNot Nothing Then dgvPlanesFinanciacion.CurrentCell = fila.Cells(0)
    End Sub

    Private Sub CargarCtaCte()
        With Cls.Pago
            txtComprobanteCtaCte.Text = .PagoCtaCte.comprobante
            SeleccionarPlan(.PagoCtaCte.cuotas)
            ' MaxDate is raised before Value is set, because a stored due date beyond the cap
            ' would otherwise throw.
            If .v_PrimerVencimiento > dtpPrimerVencimiento.MaxDate Then dtpPrimerVencimiento.MaxDate = .v_PrimerVencimiento
            If .v_PrimerVencimiento > dtpPrimerVencimiento.MinDate Then dtpPrimerVencimiento.Value = .v_PrimerVencimiento
        End With
    End Sub

    Private Sub ControlarCtaCte()
        ' A non-numeric amount keeps the previous plans rather than clearing the grid.
        If IsNumeric(txtImporte.Text) Then dgvPlanesFinanciacion.DataSource = Cls.PlanesFinanciacion(CDec(txtImporte.Text), CType(cbxFormaPago.SelectedItem, forma_pago))
        erpError.SetError(dgvPlanesFinanciacion, Nothing)
        ' The group is re-enabled first, so that the no-plans case below or RestringirSaldoCtaCte
        ' can lock it again.
        GBCuentaCte.Enabled = GBPago.Enabled
        If dgvPlanesFinanciacion.Rows.Count = 0 Then
            erpError.SetError(dgvPlanesFinanciacion, "No están configurados los planes de financiación. Configure al menos uno para poder operar.")
            GBCuentaCte.Enabled = False
        Else
            ' Both steps need rows. The cap reads the current plan, and the credit check compares
            ' against the amount.
            BloquearVencimientoCtaCte()
            ActualizarSaldoCtaCte()
        End If
    End Sub

    Private Sub ActualizarSaldoCtaCte()
        With Cls.Cliente
            ' Without a client there is no credit to show, so the label stays hidden and
            ' RestringirSaldoCtaCte is not reached.
            If .id = 0 Then Return
            lblSaldo.Visible = True
            ' Credit left: the limit minus the debt, minus the other unsaved cta cte payments of this
            ' document, plus the saved ones (already in the debt).
            Dim saldo As Decimal = .cupo - .Saldo()
            saldo -= Cls.lstPagos.FindAll(Function(x) x IsNot Cls.Pago AndAlso x.EstadoFila <> "D"c AndAlso x.Forma_pago.tipo = "CTA CTE").Sum(Function(x) x.importe)
            ' Saved payments of this document (including this one) are added back, because the
            ' client's debt already counts them. Worked example: a limit of 10000 and a debt of
            ' 6000 give 4000. Another unsaved payment of 1000 brings it to 3000. Editing this
            ' payment, saved at 500, gives 3500.
            saldo += Cls.lstPagos.FindAll(Function(x) x.id <> 0 AndAlso x.Forma_pago.tipo = "CTA CTE").Sum(Function(x) x.importe)
            lblSaldo.Text = String.Format("Saldo Cupo {0:c}", saldo)
            lblSaldo.Tag = saldo
        End With
        RestringirSaldoCtaCte()
    End Sub

    Private Sub RestringirSaldoCtaCte()
        Dim restringir As Boolean
        If Cls.Factura.v_isPreFactura Then
            ' A pre-invoice follows the form setting, which defaults to restricting. Any other
            ' document follows the general block setting.
            restringir = CBool(formulario_configuracion.vGetPropiedad(Me.Name, "controlar_seleccion_cta_cte_prefactura", GetType(Boolean), True))
        Else
            restringir = cfg_Configuracion.Param_BLOQUEA_CTACTE_SIN_CUPO
        End If
        ' Aceptar is reset first, so a method or amount that now fits unlocks the button.
        btnAceptar.Enabled = GBPago.Enabled
        erpError.SetError(lblSaldo, Nothing)
        If Not restringir Then Return
        Dim importe As Decimal = 0
        ' The amount passes through the Cotizar of the method's currency before it is compared
        ' with the credit.
        If IsNumeric(txtImporte.Text) Then importe = CType(cbxFormaPago.SelectedItem, forma_pago).Moneda.Cotizar(CDec(txtImporte.Text))
        ' The Tag is always filled by ActualizarSaldoCtaCte just before this call.
        If CDec(lblSaldo.Tag) < importe Then
            btnAceptar.Enabled = False
            erpError.SetError(lblSaldo, "El cliente no tiene saldo suficiente para la operación. Puede cambiar el cupo en la ficha del cliente.")
            GBCuentaCte.Enabled = False
        End If
    End Sub

    Private Sub BloquearVencimientoCtaCte()
        Dim fpago = CType(cbxFormaPago.SelectedItem, forma_pago)
        ' The caps are set per payment method name, and default to 24 months for the first due
        ' date and 36 for the last.
        Dim primer_tope As Double = Val(parametro.GetValor("PRIMER VENCIMIENTO TOPE " + fpago.nombre.ToUpper.Trim, 24, "Cantidad máxima de meses para el primer vencimiento de una venta con pago: " + fpago.nombre.Trim))
        Dim ultimo_tope As Double = Val(parametro.GetValor("ULTIMO VENCIMIENTO TOPE " + fpago.nombre.ToUpper.Trim, 36, "Cantidad máxima de meses para el último vencimiento de una venta con pago: " + fpago.nombre.Trim))
        Dim cuotaActual As Integer = 0
        If dgvPlanesFinanciacion.CurrentRow IsNot Nothing Then cuotaActual = CType(dgvPlanesFinanciacion.CurrentRow.DataBoundItem, planes_financiacion).cuota
        ' The first due date is capped so that the last instalment fits its own cap too.
        Dim meses As Double = Math.Min(ultimo_tope - cuotaActual, primer_tope)
        Dim tope As Date = FechaHoy.AddMonths(CInt(meses))
        ' A plan longer than the last cap would give negative months. The cap then falls back to
        ' the picker's minimum rather than below it.
        If tope < dtpPrimerVencimiento.MinDate Then tope = dtpPrimerVencimiento.MinDate
        ' A saved due date for the same plan beyond the cap stays allowed, so reopening the
        ' payment does not move it.
        If cuotaActual = Cls.Pago.PagoCtaCte.cuotas AndAlso Cls.Pago.PagoCtaCte.vencimiento > tope Then tope = Cls.Pago.PagoCtaCte.vencimiento
        ' Lowering MaxDate below the current value pulls the picker's value down to the cap.
        dtpPrimerVencimiento.MaxDate = tope
        ' The Tag records the lock state that pbxAutorizVencCtaCte_Click toggles on.
        pbxAutorizVencCtaCte.Tag = "BLOQUEADO"
        pbxAutorizVencCtaCte.Image = My.Resources.Resources.lock
        ToolTip1.SetToolTip(pbxAutorizVencCtaCte, "Autorizar vencimientos superiores al tope")
    End Sub

    Private Sub dgvPlanesFinanciacion_SelectionChanged(sender As Object, e As EventArgs) Handles dgvPlanesFinanciacion.SelectionChanged
        ' The grid stays bound under other methods. Its selection events are ignored unless the
        ' method is a current account.
        If dgvPlanesFinanciacion.CurrentRow Is Nothing OrElse TipoSeleccionado <> "CTA CTE" Then Return
        Dim plan = CType(dgvPlanesFinanciacion.CurrentRow.DataBoundItem, planes_financiacion)
        ' The cap is computed for the plan just selected, before its proposed date is clamped
        ' against it.
        BloquearVencimientoCtaCte()
        ' Another plan (or none chosen yet) proposes its own first due date, within the cap.
        If plan.cuota <> Cls.Pago.PagoCtaCte.cuotas OrElse Cls.Pago.PagoCtaCte.vencimiento = CDate(dbCOLUMNS.getDefaultValue(GetType(Date))) Then
            ' The proposed date is clamped between the picker's limits, because setting a value
            ' outside them would throw.
            Dim vto As Date = plan.CalcularVencimiento(Date.MinValue)
            If vto > dtpPrimerVencimiento.MaxDate Then vto = dtpPrimerVencimiento.MaxDate
            If vto < dtpPrimerVencimiento.MinDate Then vto = dtpPrimerVencimiento.MinDate
            dtpPrimerVencimiento.Value = vto
        End If
        ' A plan with a fixed due date locks the picker on the proposed date.
        dtpPrimerVencimiento.Enabled = Not plan.vVencimientoFijo
    End Sub

    Private Sub dgvPlanesFinanciacion_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvPlanesFinanciacion.KeyDown
        ' Enter on the chosen plan accepts the payment.
        If e.KeyCode = Keys.Enter Then
            ' SuppressKeyPress stops Enter from also moving the grid to the next row.
            e.SuppressKeyPress = True
            btnAceptar.PerformClick()
        End If
    End Sub

    Private Sub pbxAutorizVencCtaCte_Click(sender As Object, e As EventArgs) Handles pbxAutorizVencCtaCte.Click
        If CStr(pbxAutorizVencCtaCte.Tag) = "BLOQUEADO" Then
            ' The user's own right, or another user who holds it, lifts the cap.
            If usuario_autorizado.EstaAutorizado("VENCIMIENTO CTA CTE SUPERIOR AL TOPE", "Autoriza vencimientos superiores al tope", 0) _
                OrElse New modPermisos.FrmAutorizar(ClsVariablesSesion.Instancia, "VENCIMIENTO CTA CTE SUPERIOR AL TOPE", "").ShowDialog(Me) = DialogResult.OK Then
                pbxAutorizVencCtaCte.Tag = "DESBLOQUEADO"
                ' Unlocked, the first due date may go up to the picker's own largest value.
                dtpPrimerVencimiento.MaxDate = DateTimePicker.MaximumDateTime
                ToolTip1.SetToolTip(pbxAutorizVencCtaCte, "Bloquear vencimientos superiores al tope")
                pbxAutorizVencCtaCte.Image = My.Resources.Resources.lock_open
            End If
        Else
            ' Locking again recomputes the cap, which can pull an already chosen later date back
            ' down.
            BloquearVencimientoCtaCte()
        End If
    End Sub

    Private Sub dtpPrimerVencimiento_VisibleChanged(sender As Object, e As EventArgs) Handles dtpPrimerVencimiento.VisibleChanged
        ' The lock icon and the legend appear and disappear with the due-date picker.
        pbxAutorizVencCtaCte.Visible = dtpPrimerVencimiento.Visible
        lblLeyendaCC.Visible = dtpPrimerVencimiento.Visible
    End Sub

    Private Sub dtpPrimerVencimiento_LocationChanged(sender As Object, e As EventArgs) Handles dtpPrimerVencimiento.LocationChanged
        ' The icon follows the picker, so it stays beside the picker after layout moves.
        pbxAutorizVencCtaCte.Left = dtpPrimerVencimiento.Right + pbxAutorizVencCtaCte.Margin.Left
        pbxAutorizVencCtaCte.Top = dtpPrimerVencimiento.Top
    End Sub

    Private Sub TomarPagoCtaCte()
        ' btnAceptar_Click has already required a current row, so CurrentRow is not Nothing here.
        Dim c = CType(dgvPlanesFinanciacion.CurrentRow.DataBoundItem, planes_financiacion)
        ' The plan's interest becomes the payment's surcharge, except while a coupon is modified.
        If Not modifCupon Then Cls.Pago.recargo = c.interes
        With Cls.Pago.PagoCtaCte
            .Pago = Cls.Pago
            .cuotas = c.cuota
            .vencimiento = dtpPrimerVencimiento.Value.Date
            ' When the month combo is visible, the date it gives replaces the picker's date.
            If cbxMesPrimerVencimiento.Visible Then .vencimiento = Cls.SeleccionarFecha(cbxMesPrimerVencimiento)
            .comprobante = txtComprobanteCtaCte.Text
        End With
    End Sub
#End Region

#Region "Depósito, transferencia, vale, retención, cuenta digital"
    Private Sub txtNroReferencia_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtNroReferencia.Validating
        ' A reference consisting only of spaces counts as missing.
        Exigir(txtNroReferencia, txtNroReferencia.Visible AndAlso txtNroReferencia.Text.Trim = "", "Indique el número de referencia", e)
    End Sub

    Private Sub cbxCuentaDestino_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbxCuentaDestino.Validating
        ' An id of 0 counts as no account, just as having no selection does.
        Exigir(cbxCuentaDestino, cbxCuentaDestino.Visible AndAlso (cbxCuentaDestino.SelectedValue Is Nothing OrElse CInt(cbxCuentaDestino.SelectedValue) = 0), "Indique la cuenta bancaria.", e)
    End Sub

    Private Sub TomarPagoCuenta()
        With Cls.Pago.PagoCuenta
            .Pago = Cls.Pago
            .nro_referencia = txtNroReferencia.Text.Trim
            ' The full date and time is kept, unlike the cheque and retention dates, which keep
            ' only the date.
            .fechahora = dtpFechahoraPagoCuenta.Value
            .banco_sucursal_cuenta_id = CInt(cbxCuentaDestino.SelectedValue)
            ' The related object is cleared so that only the new id describes the account.
            .Banco_sucursal_cuenta = Nothing
        End With
    End Sub

    Private Sub btnBuscarProveedor_Click(sender As Object, e As EventArgs) Handles btnBuscarProveedor.Click
        ' A small chooser of the suppliers, searched as one types.
        Dim cbx As New ComboBox With {.Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDown,
                                      .AutoCompleteMode = AutoCompleteMode.SuggestAppend, .AutoCompleteSource = AutoCompleteSource.ListItems,
                                      .DisplayMember = "razon_social", .ValueMember = "id",
                                      .DataSource = ClsEnumerados.Instancia.lst_Proveedor.FindAll(Function(p) Not p.vBaja).OrderBy(Function(p) p.razon_social).ToList}
        ' A button with DialogResult OK closes the dialog by itself, and being the AcceptButton it
        ' also answers Enter.
        Dim ok As New Button With {.Text = "Aceptar", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
        ' Using disposes the temporary form and its controls when the search ends.
        Using f As New Form With {.Text = "Buscar Proveedor", .ClientSize = New Size(360, 60), .FormBorderStyle = FormBorderStyle.FixedDialog,
                                  .StartPosition = FormStartPosition.CenterParent, .AcceptButton = ok, .MinimizeBox = False, .MaximizeBox = False}
            f.Controls.Add(cbx)
            f.Controls.Add(ok)
            ' Text typed that matches no supplier leaves SelectedItem as Nothing, and the choice
            ' is then ignored.
            If f.ShowDialog(Me) = DialogResult.OK AndAlso cbx.SelectedItem IsNot Nothing Then
                Cls.ProveedorDestinatario = CType(cbx.SelectedItem, proveedor)
                lblNonbreProvDestinatario.Text = Cls.ProveedorDestinatario.razon_social
                ' The error was set through ErrorProvider1 in btnAceptar_Click, so it has to be
                ' cleared through that same provider.
                ErrorProvider1.SetError(btnBuscarProveedor, Nothing)
            End If
        End Using
    End Sub

    Private Sub txtNroReferenciaTransCruzada_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtNroReferenciaTransCruzada.Validating
        Exigir(txtNroReferenciaTransCruzada, txtNroReferenciaTransCruzada.Visible AndAlso txtNroReferenciaTransCruzada.Text.Trim = "", "Indique el número de referencia", e)
    End Sub

    Private Sub TomarTransferenciaCruzada()
        With Cls.Pago.PagoCuenta
            .Pago = Cls.Pago
            .nro_referencia = txtNroReferenciaTransCruzada.Text.Trim
            .fechahora = dtpFechaTransCruzada.Value
            ' The supplier must already be chosen, because btnAceptar_Click rejects an id of 0
            ' before this runs.
            .npProveedorDestinatario = Cls.ProveedorDestinatario
        End With
    End Sub

    Private Sub NUDValeCuotas_ValueChanged(sender As Object, e As EventArgs) Handles NUDValeCuotas.ValueChanged
        Dim importe As Decimal = If(IsNumeric(txtImporte.Text), CDec(txtImporte.Text), 0D)
        ' Zero instalments are treated as one, so the division never fails. For example, 1000 in 3
        ' instalments shows 333.33.
        Dim cuotas As Integer = Math.Max(CInt(NUDValeCuotas.Value), 1)
        lblValeImporteCuo.Text = Math.Round(importe / cuotas, 2, MidpointRounding.AwayFromZero).ToString("N2")
    End Sub

    Private Sub txtValeComprobante_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtValeComprobante.Validating
        erpError.SetError(txtValeComprobante, Nothing)
        ' A hidden voucher is not checked, so other methods are never blocked by it.
        If Not txtValeComprobante.Visible Then Return
        If txtValeComprobante.Text.Trim = "" Then
            erpError.SetError(txtValeComprobante, "Indique el nro de comprobante")
            e.Cancel = True
        ElseIf cbxConvenio.SelectedItem Is Nothing Then
            erpError.SetError(txtValeComprobante, "Indique el convenio")
            e.Cancel = True
        End If
    End Sub

    Private Sub TomarPagoVale()
        With Cls.Pago.PagoVale
            .Pago = Cls.Pago
            .Convenio = CType(cbxConvenio.SelectedItem, convenio)
            ' The convenio's entidad_id is stored. CargarDatos selects the convenio again by that
            ' value.
            .entidad_id = .Convenio.entidad_id
            .nro_comprobante = txtValeComprobante.Text.Trim
            .cuotas = CInt(NUDValeCuotas.Value)
            ' The due date is stored as an adicional. CargarDatos reads it back by the same key.
            .setAdicional("vencimiento", dtpValeVencimiento.Value.Date)
        End With
    End Sub

    Private Sub cbxRetencion_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbxRetencion.Validating
        ' A withholding type is required only while its group is visible.
        Exigir(cbxRetencion, cbxRetencion.Visible AndAlso cbxRetencion.SelectedItem Is Nothing, "Indique la retención", e)
    End Sub

    Private Sub txtNroRetencion_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtNroRetencion.Validating
        Exigir(txtNroRetencion, txtNroRetencion.Visible AndAlso txtNroRetencion.Text.Trim = "", "Indique el nro de retención", e)
    End Sub

    Private Sub txtImporteNeto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtImporteNeto.KeyPress
        e.KeyChar = FuncUtiles.contDecimal(sender, e.KeyChar, False, 2)
    End Sub

    Private Sub txtImporteNeto_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtImporteNeto.Validating
        erpError.SetError(txtImporteNeto, Nothing)
        If Not txtImporteNeto.Visible Then Return
        ' The net amount the withholding was made on; it is never less than what was withheld.
        If Not IsNumeric(txtImporteNeto.Text) OrElse CDec(txtImporteNeto.Text) <= 0 Then
            erpError.SetError(txtImporteNeto, "Indique el importe neto")
            e.Cancel = True
        ElseIf IsNumeric(txtImporte.Text) AndAlso CDec(txtImporteNeto.Text) < CDec(txtImporte.Text) Then
            erpError.SetError(txtImporteNeto, "El importe neto no puede ser menor al retenido")
            e.Cancel = True
        End If
    End Sub

    Private Sub TomarPagoRetencion()
        With Cls.Pago.PagoRetencion
            .Retencion = CType(cbxRetencion.SelectedItem, retencion)
            ' The chosen withholding's id is stored. CargarDatos selects it again by that id.
            .retencion_id = .Retencion.id
            .nro_retencion = txtNroRetencion.Text.Trim
            .fecha = dtpFechaRetencion.Value.Date
            ' CDec is safe here because txtImporteNeto_Validating has already required a positive
            ' number.
            .setAdicional("importe_neto", CDec(txtImporteNeto.Text))
        End With
    End Sub

    Private Sub TomarPagoDigital()
        With Cls.Pago.PagoDigital
            .Pago = Cls.Pago
            .cuenta_digital_id = CInt(cbxCuentaDigital.SelectedValue)
            .nro_cupon = txtNroCupon.Text.Trim
            ' The payment date is always today. The gross amount is the payment amount, so
            ' TomarPago must set the amount first, as it does.
            .fecha_pago = FechaHoy
            .importe_bruto = Cls.Pago.importe
        End With
    End Sub
#End Region

#Region "Aceptar, Cancelar"
    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        erpError.SetError(cbxFormaPago, Nothing)
        ' Without a method nothing else is checked, because every later step depends on the chosen
        ' tipo.
        If cbxFormaPago.SelectedItem Is Nothing Then
            erpError.SetError(cbxFormaPago, "Indique la forma de pago")
            Return
        End If
        ' Runs every Validating handler on the form. The handlers skip hidden controls, so only
        ' the fields of the visible group can block acceptance.
        If Not ValidateChildren() Then Return
        Dim tipo = TipoSeleccionado
        ' The lot and the coupon are checked here, since they depend on database lookups that no
        ' Validating handler makes.
        If tipo = "TARJETA" AndAlso Not TarjetaValida() Then Return
        If tipo = "CTA CTE" AndAlso dgvPlanesFinanciacion.CurrentRow Is Nothing Then
            erpError.SetError(dgvPlanesFinanciacion, "Indique el plan de financiación")
            Return
        End If
        ' The supplier lives outside any input control, so its error goes on the search button.
        If tipo = "TRANSFERENCIA CRUZADA" AndAlso Cls.ProveedorDestinatario.id = 0 Then
            ErrorProvider1.SetError(btnBuscarProveedor, "Seleccione el proveedor")
            Return
        End If
        If GBCuentaDigital.Visible AndAlso cbxCuentaDigital.SelectedItem Is Nothing Then
            erpError.SetError(cbxCuentaDigital, "Indique la cuenta")
            Return
        End If
        ' The payment is filled and then handed to the caller through Tag along with DialogResult
        ' OK.
        TomarPago()
        Me.Tag = Cls.Pago
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>Puts the controls' values into Cls.Pago (the payment the caller gave, or a new one).</summary>
    Private Sub TomarPago()
        With Cls.Pago
            ' The method and amount are set first, because the cheque and digital steps copy the
            ' amount from the payment.
            .Forma_pago = CType(cbxFormaPago.SelectedItem, forma_pago)
            .forma_pago_id = .Forma_pago.id
            .importe = CDec(txtImporte.Text)
            ' A payment already linked to an invoice keeps that link. Otherwise it is linked to
            ' the current invoice when that invoice has an id.
            If .factura_id = 0 AndAlso Cls.Factura.id > 0 Then
                .Factura = Cls.Factura
                .factura_id = Cls.Factura.id
            End If
            Dim tipo = TipoSeleccionado
            ' The branches follow the same order and tests as CargarDatos, so each method's fields
            ' are written back to the same detail object they were read from.
            If tipo.Contains("CHEQUE") Then
                TomarCheque()
            ElseIf tipo = "TARJETA" Then
                TomarPagoTarjeta()
            ElseIf tipo = "CTA CTE" Then
                TomarPagoCtaCte()
            ElseIf tipo = "VALE" Then
                TomarPagoVale()
            ElseIf tipo = "TRANSFERENCIA CRUZADA" Then
                TomarTransferenciaCruzada()
            ElseIf GBRetencion.Visible Then
                TomarPagoRetencion()
            ElseIf GBCuentaDigital.Visible Then
                TomarPagoDigital()
            End If
            ' The company account comes after the type-specific step. It applies to transfers,
            ' deposits, QR payments and cash that was marked as deposited.
            If GBDeposito.Visible Then TomarPagoCuenta()
            ' Bills are attached only when some were entered. Otherwise the payment's list is left
            ' as it was.
            If Cls.lstBillete.Count > 0 Then .v_lst_Billete = Cls.lstBillete
        End With
        ' The final amount adjustment for the invoice type runs last, once every detail has been
        ' written.
        Cls.AdecuarImportePagoATipoFactura(Cls.Pago)
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        ' The payment goes back as it came (the plan grid may have proposed a due date on it).
        If pagoBackup IsNot Nothing Then
            With Cls.Pago
                .importe = pagoBackup.importe
                .recargo = pagoBackup.recargo
                .PagoTarjeta = pagoBackup.PagoTarjeta
                .PagoCtaCte = pagoBackup.PagoCtaCte
                .PagoCuenta = pagoBackup.PagoCuenta
                .PagoRetencion = pagoBackup.PagoRetencion
                .PagoDigital = pagoBackup.PagoDigital
                .PagoVale = pagoBackup.PagoVale
                .ChequeMovimiento = pagoBackup.ChequeMovimiento
            End With
        End If
        ' A Nothing Tag with DialogResult Cancel tells the caller that no payment was taken.
        Me.Tag = Nothing
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
#End Region
End Class
