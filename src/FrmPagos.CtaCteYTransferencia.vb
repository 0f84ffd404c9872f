' Drives the current-account (CTA CTE) and bank-transfer sections of the payment dialog, along
' with its action buttons, field validation and keyboard shortcuts. ControlarCtaCte reloads the
' financing plans for the typed amount; if any exist, it caps the first due date and recomputes
' the client's remaining credit. RestringirSaldoCtaCte then reads that credit from lblSaldo.Tag to
' allow or block adding the payment, so ActualizarSaldoCtaCte must run first. TomarPagoCtaCte and
' TomarPagoTransferencia copy the controls into Cls.Pago, and btnAgregarPago_Click adds that
' object to lstPagos before resetting the section. Option Compare Text makes string comparisons
' such as tipo = "CTA CTE" or the lock Tag case-insensitive.
Option Compare Text

Imports modEntidad
Imports modEntities
Imports modFunciones
Imports modRecursos
Imports modTarjeta
Imports modPermisos

Partial Public Class FrmPagos
    Inherits System.Windows.Forms.Form

#Region "Control Cta Cte"
    ''' <summary>
    ''' Does nothing unless inicializarCtaCte is set. When the payment has no instalment count yet
    ''' it takes cuotasCCxDef, then selects and makes current the first plan row with that count.
    ''' The search only runs when the grid has at least that many rows; for example, 12 instalments
    ''' with 6 rows skips it.
    ''' </summary>
    Private Sub InicializarcontrolesCtaCte()

        If inicializarCtaCte Then

            Me.HabilitarCargaDeComprobanteParaCtaCte()

            If Me.Cls.Pago.PagoCtaCte.cuotas = 0 Then Me.Cls.Pago.PagoCtaCte.cuotas = cuotasCCxDef

            If Me.dgvPlanesFinanciacion.RowCount >= Me.Cls.Pago.PagoCtaCte.cuotas Then

                ' Every row's DataBoundItem is cast to planes_financiacion, so the grid must be
                ' bound to a list of that type.
                Dim lstFilter As List(Of DataGridViewRow) = Me.dgvPlanesFinanciacion.Rows.Cast(Of Object).Select(Function(r) CType(r, DataGridViewRow)).Where(Function(r) CType(r.DataBoundItem, planes_financiacion).cuota = Me.Cls.Pago.PagoCtaCte.cuotas).ToList

                If lstFilter.Count > 0 Then
                    Me.dgvPlanesFinanciacion.Rows(lstFilter.First.Index).Selected = True
                    Me.dgvPlanesFinanciacion.CurrentCell = Me.dgvPlanesFinanciacion.Rows(lstFilter.First.Index).Cells(0)
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Restores a payment into the controls only when its amount is non-zero; a zero amount leaves
    ''' the comprobante, plan and due date untouched.
    ''' </summary>
    Private Sub CargarCtaCte()

        With Me.Cls.Pago

            If .importe <> 0 Then

                txtComprobanteCtaCte.Text = .PagoCtaCte.comprobante

                Dim lstFilter = Me.dgvPlanesFinanciacion.Rows.Cast(Of Object).Select(Function(dr) CType(dr, DataGridViewRow)).Where(Function(dr) CType(dr.DataBoundItem, planes_financiacion).cuota = .PagoCtaCte.cuotas).ToList

                If lstFilter.Count > 0 Then Me.dgvPlanesFinanciacion.CurrentCell = lstFilter.First.Cells(0)

                ' MaxDate is widened before Value is set, because DateTimePicker rejects a Value
                ' outside MinDate..MaxDate with an exception.
                If .v_PrimerVencimiento > Me.dtpPrimerVencimiento.MaxDate Then Me.dtpPrimerVencimiento.MaxDate = .v_PrimerVencimiento

                ' A date at or below MinDate leaves the picker's current value as it is.
                If .v_PrimerVencimiento > Me.dtpPrimerVencimiento.MinDate Then Me.dtpPrimerVencimiento.Value = .v_PrimerVencimiento

            End If

        End With

    End Sub

    ''' <summary>
    ''' Order matters: the plans are refreshed first so the row count reflects the current amount
    ''' and payment form. With no plans the group is disabled and flagged; otherwise the due-date
    ''' cap is applied and the credit is recomputed.
    ''' </summary>
    Private Sub ControlarCtaCte()

        Me.ActualizarPlanesCtaCte()

        Me.erpError.SetError(Me.dgvPlanesFinanciacion, Nothing)

        If Me.dgvPlanesFinanciacion.Rows.Count = 0 Then
            Me.erpError.SetError(Me.dgvPlanesFinanciacion, "No están configurados los planes de financiación. Configure al menos uno para poder operar.")
            Me.gbxCtaCte.Enabled = False
        Else
            Me.BloquearVencimientoCtaCte()
            Me.ActualizarSaldoCtaCte()
        End If

    End Sub
    Private Sub ActualizarPlanesCtaCte()
        ' CDec raises an exception unless txtImporte holds numeric text, so this must only run
        ' with a valid amount typed.
        Me.dgvPlanesFinanciacion.DataSource = Me.Cls.PlanesFinanciacion(CDec(Me.txtImporte.Text), CType(Me.cbxFormaPago.SelectedItem, forma_pago))
    End Sub
    ''' <summary>
    ''' Shows the client's remaining credit and stores it in lblSaldo.Tag. For a client id of 0
    ''' nothing changes, and the Tag keeps whatever value it had before.
    ''' </summary>
    Private Sub ActualizarSaldoCtaCte()

        With Me.Cls.Cliente

            If .id > 0 Then

                lblSaldo.Visible = True

                ' Worked example: cupo 10000 minus Saldo() 4000 gives 6000.
                Dim saldo As Decimal = .cupo - .Saldo()

                'obtengo el importe de las ctactes no aplicadas 
                'en el comboPago que forman parte de lstPagos
                Dim sumCtaCtePagos = Me.Cls.lstPagos.FindAll(Function(x) x IsNot Me.Cls.Pago And x.Forma_pago.tipo = "CTA CTE").Sum(Function(x) x.importe)
                ' Subtracts every other CTA CTE payment in the list, saved or not. If other
                ' payments total 3500, 1500 of it unsaved and 2000 saved, then 6000 becomes 2500.
                saldo -= sumCtaCtePagos

                'sumo el importe del pago (si está siendo modificado) a su 
                'saldo anterior, para restituirle sus fondos a la Cta Cte
                If Me.Cls.lstPagos.Exists(Function(x) x.id <> 0 AndAlso x.Forma_pago.tipo = "CTA CTE") Then

                    ' Adds back every saved CTA CTE payment, including the current one. The other
                    ' saved 2000 plus a current saved 1000 bring 2500 to 5500, so only unsaved
                    ' payments stay deducted and the edited payment's own amount is restored.
                    Dim total = Me.Cls.lstPagos.FindAll(Function(x) x.id <> 0 AndAlso x.Forma_pago.tipo = "CTA CTE").Sum(Function(x) x.importe)
                    saldo += total
                End If

                Me.lblSaldo.Text = String.Format("Saldo Cupo {0:c}", saldo)
                Me.lblSaldo.Tag = saldo

                Me.RestringirSaldoCtaCte()
            End If

        End With

    End Sub
    ''' <summary>
    ''' When restriction applies, disables adding and the CTA CTE group if the stored credit is
    ''' below the typed amount converted through the selected form's currency.
    ''' </summary>
    Private Sub RestringirSaldoCtaCte()

        Dim restringir_saldo_cta_cte As Boolean = True

        If Me.Cls.Factura.v_isPreFactura Then
            ' Pre-invoices use a per-form configuration property that defaults to True; other
            ' invoices use the global parameter.
            restringir_saldo_cta_cte = CType(formulario_configuracion.vGetPropiedad(Me.Name, "controlar_seleccion_cta_cte_prefactura", GetType(Boolean), True), Boolean)
        Else
            restringir_saldo_cta_cte = cfg_Configuracion.Param_BLOQUEA_CTACTE_SIN_CUPO
        End If

        ' Controls are re-enabled and the error cleared first, so a block from an earlier amount
        ' does not persist once the credit suffices.
        Me.btnAgregarPago.Enabled = True
        Me.erpError.SetError(Me.lblSaldo, Nothing)
        Me.gbxCtaCte.Enabled = True

        If restringir_saldo_cta_cte Then

            Dim ImporteCotizado As Decimal = 0
            ' A non-numeric amount counts as 0, so then only a negative credit blocks the payment.
            If IsNumeric(Me.txtImporte.Text) Then
                ImporteCotizado = CType(Me.cbxFormaPago.SelectedItem, forma_pago).Moneda.Cotizar(CDec(Me.txtImporte.Text))
            End If

            Dim saldo_cta_cte As Decimal = CType(Me.lblSaldo.Tag, Decimal)

            If saldo_cta_cte < ImporteCotizado Then
                Me.btnAgregarPago.Enabled = False
                Me.erpError.SetError(Me.lblSaldo, "El cliente no tiene saldo suficiente para la operación. Puede cambiar el cupo en la ficha del cliente.")
                Me.gbxCtaCte.Enabled = False
            End If

        End If

    End Sub
    Private Sub HabilitarCargaDeComprobanteParaCtaCte()
        ' The comprobante panel is shown only when the parameter equals "SI"; "NO" is passed as
        ' its default.
        Me.spcCtaCte.Panel1Collapsed = (parametro.GetValor("NECESITA COMPROBANTE CTA CTE", "NO", "Habilita la carga de comprobante para los pagos en Cta Cte") <> "SI")
    End Sub
    ''' <summary>
    ''' Caps the first due date at the smaller of the first-due parameter and the last-due parameter
    ''' minus the selected instalments, in months from FechaHoy. The defaults are 24 and 36.
    ''' Examples: 12 instalments give min(24, 24) = 24 months; 18 give min(24, 18) = 18; with no
    ''' current row cuotaActual is 0, giving min(24, 36) = 24.
    ''' </summary>
    Private Sub BloquearVencimientoCtaCte()

        Dim fpago = CType(Me.cbxFormaPago.SelectedItem, forma_pago)

        Dim pvtopeparam As String = parametro.GetValor("PRIMER VENCIMIENTO TOPE " + fpago.nombre.ToUpper.Trim, 24, "Cantidad máxima de meses para el primer vencimiento de una venta con pago: " + fpago.nombre.Trim)
        Dim uvtopeparam As String = parametro.GetValor("ULTIMO VENCIMIENTO TOPE " + fpago.nombre.ToUpper.Trim, 36, "Cantidad máxima de meses para el último vencimiento de una venta con pago: " + fpago.nombre.Trim)
        Dim primer_vencimiento_tope As String
        Dim ultimo_vencimiento_tope As String
        Dim vTopeVto As Double

        Dim cuotaActual As Integer = 0

        If Me.dgvPlanesFinanciacion.CurrentRow IsNot Nothing Then cuotaActual = CType(Me.dgvPlanesFinanciacion.CurrentRow.DataBoundItem, planes_financiacion).cuota

        primer_vencimiento_tope = pvtopeparam
        ultimo_vencimiento_tope = uvtopeparam

        vTopeVto = CDbl(ultimo_vencimiento_tope) - cuotaActual

        If vTopeVto > CDbl(primer_vencimiento_tope) Then vTopeVto = CDbl(primer_vencimiento_tope)

        ' If the selected plan matches the payment's instalments and its stored due date already
        ' lies beyond the cap, MaxDate is set to that date so it stays reachable.
        If cuotaActual = Me.Cls.Pago.PagoCtaCte.cuotas And Me.Cls.Pago.PagoCtaCte.vencimiento > FechaHoy.AddMonths(CInt(vTopeVto)) Then
            Me.dtpPrimerVencimiento.MaxDate = Me.Cls.Pago.PagoCtaCte.vencimiento
        Else
            Me.dtpPrimerVencimiento.MaxDate = FechaHoy.AddMonths(CInt(vTopeVto))
        End If

        ' Every call resets the lock to BLOQUEADO, undoing any earlier authorised unlock.
        Me.pbxAutorizVencCtaCte.Tag = "BLOQUEADO"
        Me.pbxAutorizVencCtaCte.Image = My.Resources.Resources.lock
        Me.ToolTip1.SetToolTip(Me.pbxAutorizVencCtaCte, "Autorizar vencimientos superiores al tope")

    End Sub

    ''' <summary>
    ''' Copies the selected plan and due date into PagoCtaCte. dgvPlanesFinanciacion.CurrentRow is
    ''' dereferenced, so a row must be current whenever the global plan list is not empty.
    ''' </summary>
    Private Sub TomarPagoCtaCte()
        If ClsEnumerados.Instancia.lst_PlanesFinanciacion.Count > 0 Then
            With Me.Cls.Pago
                Dim c = CType(dgvPlanesFinanciacion.CurrentRow.DataBoundItem, planes_financiacion)
                If c IsNot Nothing Then
                    If Not modifCupon Then
                        .recargo = c.interes
                        ' When editing payments, a new payment whose amount differs from v_total
                        ' gets no surcharge, even though the plan has interest.
                        If Me.SeEstaModificandoPagos AndAlso Me.Cls.Pago.id = 0 AndAlso Me.Cls.Pago.importe <> Me.Cls.Pago.v_total Then Me.Cls.Pago.recargo = 0
                    End If

                    With .PagoCtaCte
                        .Pago = Me.Cls.Pago
                        .cuotas = c.cuota
                        .vencimiento = Me.dtpPrimerVencimiento.Value

                        ' When the month combo is visible, its selected date replaces the picker's
                        ' date.
                        If Me.cbxMesPrimerVencimiento.Visible Then .vencimiento = Me.Cls.SeleccionarFecha(Me.cbxMesPrimerVencimiento)
                        .comprobante = txtComprobanteCtaCte.Text
                    End With
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Enter in the plan grid accepts the whole dialog.
    ''' </summary>
    Private Sub dgvPlanesFinanciacion_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles dgvPlanesFinanciacion.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.btnAceptar_Click(Nothing, Nothing)
            e.SuppressKeyPress = False 'Permite que capture el evento teclado en FrmRoot y lo envíe al Frm subyacente
        End If
    End Sub
    ''' <summary>
    ''' Reacts only when the selected payment form is CTA CTE.
    ''' </summary>
    Private Sub dgvPlanesFinanciacion_SelectionChanged(sender As Object, e As System.EventArgs) Handles dgvPlanesFinanciacion.SelectionChanged
        If Me.dgvPlanesFinanciacion.CurrentRow IsNot Nothing Then
            If Me.cbxFormaPago.SelectedItem IsNot Nothing AndAlso CType(Me.cbxFormaPago.SelectedItem, forma_pago).tipo = "CTA CTE" Then

                Dim planFinanciacion = CType(Me.dgvPlanesFinanciacion.CurrentRow.DataBoundItem, planes_financiacion)

                ' A new default due date is computed when the chosen plan's instalments differ
                ' from the payment's, or when the payment's due date still equals its type
                ' default.
                If planFinanciacion.cuota <> Me.Cls.Pago.PagoCtaCte.cuotas OrElse Me.Cls.Pago.PagoCtaCte.vencimiento = dbCOLUMNS.getDefaultValue(Me.Cls.Pago.PagoCtaCte.vencimiento.GetType) Then

                    Dim vto As Date = planFinanciacion.CalcularVencimiento(Date.MinValue)
                    ' The payment's own due date is filled only when it was unset; the picker
                    ' always shows the computed date.
                    If Me.Cls.Pago.PagoCtaCte.vencimiento = dbCOLUMNS.getDefaultValue(Me.Cls.Pago.PagoCtaCte.vencimiento.GetType) Then
                        Me.Cls.Pago.PagoCtaCte.vencimiento = vto
                    End If
                    setDateTimePicker(Me.dtpPrimerVencimiento, vto)

                End If

                ' Plans with a fixed due date lock the picker.
                Me.dtpPrimerVencimiento.Enabled = Not planFinanciacion.vVencimientoFijo

                ' Re-applies the cap, because it depends on the selected instalment count.
                Me.BloquearVencimientoCtaCte()

            End If
        End If
    End Sub
    ''' <summary>
    ''' Toggles the due-date cap, with the Tag acting as the state.
    ''' </summary>
    Private Sub pbxAutorizVencCtaCte_Click(sender As Object, e As System.EventArgs) Handles pbxAutorizVencCtaCte.Click

        If Me.pbxAutorizVencCtaCte.Tag = "BLOQUEADO" Then

            ' The Tag flips before authorization is checked. If authorization is refused, the cap
            ' stays but the next click goes to the Else branch and re-locks.
            Me.pbxAutorizVencCtaCte.Tag = "DESBLOQUEADO"

            Using frmAutoriz As New FrmAutorizar(ClsVariablesSesion.Instancia, "VENCIMIENTO CTA CTE SUPERIOR AL TOPE", "")

            ' With OrElse, the authorization dialog is shown only when the logged user is not
            ' already authorised.
            If modEntities.usuario_autorizado.EstaAutorizado("VENCIMIENTO CTA CTE SUPERIOR AL TOPE", "Autoriza vencimientos superiores al tope", 0) OrElse frmAutoriz.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' DateTimePicker.MaximumDateTime removes the cap entirely.
                Me.dtpPrimerVencimiento.MaxDate = DateTimePicker.MaximumDateTime
                Me.ToolTip1.SetToolTip(Me.pbxAutorizVencCtaCte, "Bloquear vencimientos superiores al tope")
                Me.pbxAutorizVencCtaCte.Image = My.Resources.Resources.lock_open
            End If
            End Using

        Else
            Me.BloquearVencimientoCtaCte()
        End If

    End Sub

    ''' <summary>
    ''' The lock icon and legend follow the picker's visibility.
    ''' </summary>
    Private Sub dtpPrimerVencimiento_VisibleChanged(sender As Object, e As System.EventArgs) Handles dtpPrimerVencimiento.VisibleChanged
        Me.pbxAutorizVencCtaCte.Visible = Me.dtpPrimerVencimiento.Visible
        Me.lblLeyendaCC.Visible = Me.dtpPrimerVencimiento.Visible
    End Sub
    ''' <summary>
    ''' Keeps the lock icon beside the picker's right edge, spaced by the icon's left margin.
    ''' </summary>
    Private Sub dtpPrimerVencimiento_LocationChanged(sender As Object, e As System.EventArgs) Handles dtpPrimerVencimiento.LocationChanged
        Me.pbxAutorizVencCtaCte.Left = Me.dtpPrimerVencimiento.Right + Me.pbxAutorizVencCtaCte.Margin.Left
        Me.pbxAutorizVencCtaCte.Top = Me.dtpPrimerVencimiento.Top
    End Sub

#End Region

#Region "Control Transferencia"
    ''' <summary>
    ''' Without destination accounts it only shows a message. Otherwise it opens the transfer tab
    ''' and, for a saved payment (id &lt;&gt; 0), loads its stored reference, date and account.
    ''' </summary>
    Private Sub MostrarSeccionTransferencia()

        If Me.cbxCuentaDestino.Items.Count = 0 Then
            MessageBox.Show("No tiene cargada ninguna cuenta bancaria para esta empresa" & vbNewLine & "Por favor, cargue al menos una y vuelva a intentar", "Atencion", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Me.gbxTransferencia.Enabled = True
        Me.spcAbajo.Panel1Collapsed = False
        Me.tbcPagos.SelectedTab = Me.tbpTransferencia

        Me.AcomodarBotones(Me.gbxTransferencia, Me.cbxCuentaDestino)

        'Asignamos el foco.
        Me.txtNroReferencia.Select()

        If Me.Cls.Pago.id <> 0 Then
            With Me.Cls.Pago.PagoCuenta
                Me.txtNroReferencia.Text = .nro_referencia
                Me.dtpFechahoraPagoCuenta.Value = .fechahora
                Me.cbxCuentaDestino.SelectedValue = .banco_sucursal_cuenta_id
            End With
        End If
    End Sub
    ''' <summary>
    ''' The account object is cleared after the id is assigned, so it cannot hold an account
    ''' different from the new id.
    ''' </summary>
    Public Sub TomarPagoTransferencia()
        With Me.Cls.Pago
            .PagoCuenta.Pago = Me.Cls.Pago
            .PagoCuenta.nro_referencia = Me.txtNroReferencia.Text
            .PagoCuenta.fechahora = Me.dtpFechahoraPagoCuenta.Value
            .PagoCuenta.banco_sucursal_cuenta_id = CInt(Me.cbxCuentaDestino.SelectedValue)
            .PagoCuenta.Banco_sucursal_cuenta = Nothing
        End With
    End Sub

#End Region

#Region "Botones de Acción"

    ''' <summary>
    ''' The Enabled check guards direct calls, since RestringirSaldoCtaCte may have disabled the
    ''' button.
    ''' </summary>
    Private Sub btnAgregarPago_Click(sender As System.Object, e As System.EventArgs) Handles btnAgregarPago.Click
        If Not Me.btnAgregarPago.Enabled Then Exit Sub

        ' IIf returns an Object; when txtImporte is hidden, the cheque amount is read instead.
        Dim importeControl = IIf(Me.txtImporte.Visible, Me.txtImporte, Me.txtChequeImporte)

        ' A non-zero amount adds or updates the payment; a zero or non-numeric amount instead
        ' accepts the dialog once the total is covered.
        If IsNumeric(importeControl.Text) AndAlso CDec(importeControl.Text) <> 0 Then
            If Me.ValidateChildren Then
                ' A payment being modified is already in the list. Pago is a reference type, so
                ' TomarPago's later writes also reach the listed item.
                If Not Me.modif Then Me.Cls.lstPagos.Add(Me.Cls.Pago)
                Me.TomarPago()
                Me.btnCancelarPago_Click(Nothing, Nothing)

                RaiseEvent PagosModificados(Me.Cls.lstPagos)
            Else
                ' A failed validation leaves the form unchanged and skips the payment-form refresh
                ' below.
                Exit Sub
            End If

        ElseIf Me.TotalCubierto Then
            Me.btnAceptar_Click(Nothing, Nothing)
        End If

        'reemplaza la forma de pago en el la celda del pago agregado
        If Me.FormaPagoAux IsNot Nothing AndAlso Me.FormaPagoAux.id > 0 Then
            ' Restores the payment forms and clears FormaPagoAux, so this replacement happens
            ' once.
            Me.VerificarFormasPago(False)
            Me.FormaPagoAux = New forma_pago
        End If

    End Sub
    ''' <summary>
    ''' Leaves edit mode, discards the current payment, and rebuilds the visible section through the
    ''' payment-form change handler.
    ''' </summary>
    Private Sub btnCancelarPago_Click(sender As Object, e As System.EventArgs) Handles btnCancelarPago.Click
        modif = False

        Me.Bloquear(False)
        Me.Cls.Pago = Nothing
        Me.MostrarPago()

        'reemplaza la forma de pago en el la celda del pago agregado
        If Me.FormaPagoAux IsNot Nothing AndAlso Me.FormaPagoAux.id > 0 Then
            Me.VerificarFormasPago(False)
            Me.FormaPagoAux = New forma_pago
        End If

        Me.btnAgregarPago.Image = My.Resources.Resources.add
        Me.ToolTip1.SetToolTip(Me.btnAgregarPago, "Agregar pago")

        Me.gbxCheque.Text = "Agregar Cheque"

        RefrescarGrilla()
        cbxFormaPago_SelectedIndexChanged(Nothing, Nothing)

        'acomoda el foco
        If Me.txtImporte.Visible Then Me.txtImporte.Select()

    End Sub

    ''' <summary>
    ''' The caller receives lstPagos through Tag and the PagosFinalizado event, with DialogResult
    ''' set before Close.
    ''' </summary>
    Private Sub btnAceptar_Click(sender As System.Object, e As System.EventArgs) Handles btnAceptar.Click

        Me.Tag = Me.Cls.lstPagos
        Me.DialogResult = Windows.Forms.DialogResult.OK

        RaiseEvent PagosFinalizado(Me.Cls.lstPagos)

        Me.Close()
    End Sub

#End Region

    ''' <summary>
    ''' Only checked while visible; an empty reference cancels validation, which makes
    ''' ValidateChildren fail in btnAgregarPago_Click.
    ''' </summary>
    Private Sub txtNroReferencia_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtNroReferencia.Validating
        If CBool(sender.Visible) AndAlso Me.txtNroReferencia.TextLength = 0 Then
            Me.erpError.SetError(Me.txtNroReferencia, "Indique el número de referencia")
            e.Cancel = True
        Else
            Me.erpError.SetError(Me.txtNroReferencia, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Only checked while visible; an account SelectedValue of 0 is rejected.
    ''' </summary>
    Private Sub cbxCuentaDestino_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbxCuentaDestino.Validating
        If CBool(sender.Visible) AndAlso Me.cbxCuentaDestino.SelectedValue = 0 Then
            Me.erpError.SetError(Me.cbxCuentaDestino, "Indique la cuenta bancaria.")
            e.Cancel = True
        Else
            Me.erpError.SetError(Me.cbxCuentaDestino, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' A selected lote must also exist according to Cls.Posnet; otherwise validation is cancelled.
    ''' </summary>
    Private Sub cbxLote_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbxLote.Validating
        If CBool(sender.visible) Then
            If Me.cbxLote.SelectedItem Is Nothing Then
                Me.erpError.SetError(Me.cbxLote, "Indique el nro de lote")
                e.Cancel = True
            Else
                If Me.Cls.Posnet.ExisteNroLote(CType(Me.cbxLote.SelectedItem, lote).nro_lote) Then
                    Me.erpError.SetError(Me.cbxLote, Nothing)
                Else
                    Me.erpError.SetError(Me.cbxLote, "El lote indicado no existe.")
                    e.Cancel = True
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Tag is cleared so the caller receives no payments.
    ''' </summary>
    Private Sub btnCancelar_Click(sender As System.Object, e As System.EventArgs) Handles btnCancelar.Click

        Me.Tag = Nothing
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        RaiseEvent PagosCancelado()

        Me.Close()
    End Sub


    ''' <summary>
    ''' Available advance balance for the selected form's account, minus other payments in the list
    ''' with the same form id. Example: 3000 - 1200 = 1800. A client id of 0 shows 0.
    ''' </summary>
    Private Sub MostrarSeccionAnticipo()
        lblSaldo.Visible = True

        Dim saldo As Decimal = 0
        Dim cta_cte_aplicada As Decimal = 0
        If Me.Cls.Cliente.id > 0 Then
            saldo = Me.Cls.getSaldoAnticipo(CType(Me.cbxFormaPago.SelectedItem, forma_pago).Cuenta, Conciliado)

            cta_cte_aplicada = Me.Cls.lstPagos.FindAll(Function(x) x IsNot Me.Cls.Pago And x.forma_pago_id = CType(Me.cbxFormaPago.SelectedItem, forma_pago).id).Sum(Function(x) x.importe)
            saldo -= cta_cte_aplicada

        End If
        Me.lblSaldo.Text = String.Format("Saldo {0:c}", saldo)
        Me.lblSaldo.Tag = saldo

    End Sub

    ''' <summary>
    ''' Keyboard shortcuts: first looks for a payment form whose acceso_fp_acceso matches the key
    ''' name (such as "F5") and selects it. Failing that, a TARJETA form routes the key to the first
    ''' matching card field, in the order listed.
    ''' </summary>
    Private Sub FrmPagos_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If Me.cbxFormaPago.DataSource IsNot Nothing Then
            Dim fps = CType(Me.cbxFormaPago.DataSource, List(Of forma_pago))
            Dim forma_pago_selecionada = fps.Find(Function(fp) CBool(fp.adicionales AndAlso 'verifica que tenga adicionales
                                                                    fp.adicionales.hasKey("acceso_fp_acceso") AndAlso 'Tenga el key para acceder por teclado
                                                                    fp.adicionales.vToPropAcceso.acceso_fp_acceso.ToUpper = e.KeyCode.ToString.ToUpper)) ' Que la tecla presionada se encuentre entre los atributos del objeto adicionales
            If forma_pago_selecionada IsNot Nothing Then
                Me.cbxFormaPago.SelectedValue = forma_pago_selecionada.id
            Else
                If Me.cbxFormaPago.SelectedItem IsNot Nothing Then
                    With CType(Me.cbxFormaPago.SelectedItem, forma_pago)
                        If .tipo = "TARJETA" Then
                            If .hasAdicional("acceso_tarjeta", e.KeyCode.ToString) Then
                                Me.cbxTarjeta.Focus()
                                Me.cbxTarjeta.DroppedDown = True
                            ElseIf .hasAdicional("acceso_posnet", e.KeyCode.ToString) Then
                                Me.cbxPosnet.Focus()
                                Me.cbxPosnet.DroppedDown = True
                            ElseIf .hasAdicional("acceso_tarjeta_banco", e.KeyCode.ToString) Then
                                Me.cbxBanco.Focus()
                                Me.cbxBanco.DroppedDown = True
                            ElseIf .hasAdicional("acceso_plan", e.KeyCode.ToString) Then
                                Me.cbxPlan.Focus()
                                Me.cbxPlan.DroppedDown = True
                            ElseIf .hasAdicional("acceso_lote", e.KeyCode.ToString) Then
                                ' The lote key opens the lote combo when it is shown and otherwise
                                ' selects the lote text box.
                                If Me.cbxLote.Visible Then
                                    Me.cbxLote.Focus()
                                    Me.cbxLote.DroppedDown = True
                                Else
                                    Me.txtLote.Focus()
                                    Me.txtLote.SelectAll()
                                End If
                            ElseIf .hasAdicional("acceso_nuevo_lote", e.KeyCode.ToString) Then
                                Me.btoNuevoLote.Focus()
                                Me.btoNuevoLote.PerformClick()
                            ElseIf .hasAdicional("acceso_cupon", e.KeyCode.ToString) Then
                                Me.txtCupon.Focus()
                                Me.txtCupon.SelectAll()
                            End If
                        End If
                    End With
                End If

            End If
        End If
    End Sub

End Class
