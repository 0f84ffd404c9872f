' Drives the payment-entry part of the payments form: choosing a payment method shows the matching
' lower section (cheque, card, current account, transfer or advance), and the cheque and card
' sections load from and write back to the payment being edited, Cls.Pago, while Cls.lstPagos
' holds the payments already added. Each section's controls are filled once, guarded by the
' inicializarCheque and inicializarTarjeta flags, before values are loaded into them. Validating
' handlers reject zero amounts, amounts above the shown balance, bad cheque dates, missing banks
' and repeated cheque numbers or card coupons. Grid rows can be modified or removed, and removal
' raises PagosModificados with the updated list. Option Compare Text makes every string = and
' Select Case below case-insensitive.
Option Compare Text
Imports modEntidad
Imports modEntities.ClsConstantes
Imports modFunciones
Imports modEntities.ClsEnumerados
Imports modEntities
Imports System.Linq
Imports modRecursos
Partial Public Class FrmPagos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A Nothing payment method leaves the label's previous text unchanged.
    ''' </summary>
    Private Sub MostrarAccesosRapidos(ByVal fp As forma_pago, ByVal lbl As Label)
        If fp Is Nothing Then Return
        lbl.Text = fp.getStrAccesos()
    End Sub

    ''' <summary>
    ''' Resets the lower area first: panel collapsed, deposit check hidden, balance error cleared,
    ''' add button enabled. It then opens the section for the method's type, so a later section can
    ''' override the reset. It is also called with Nothing arguments after a payment is removed, to
    ''' redraw the panel.
    ''' </summary>
    Private Sub cbxFormaPago_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxFormaPago.SelectedIndexChanged
        spcAbajo.Panel1Collapsed = True
        chkDeposito.Visible = False
        visualizarMensajeCtaCte = False
        erpError.SetError(lblSaldo, Nothing)
        lblSaldo.Visible = False
        btnAgregarPago.Enabled = True
        ' With no method selected the handler stops after the reset, leaving the panel collapsed
        ' and the shortcut label untouched.
        If cbxFormaPago.SelectedItem Is Nothing Then Return
        Dim fp As forma_pago = cbxFormaPago.SelectedItem
        Dim tipo As String = fp.tipo.ToUpper
        With fp
            ' The bills link is shown for every currency whose moneda_id is not 1.
            lklBilletes.Visible = .moneda_id <> 1
            Select Case tipo
                Case "CHEQUE TERCERO"
                    MostrarSeccionCheque()
                Case "E-CHEQ CHEQUE TERCERO"
                    MostrarSeccionCheque()
                Case "TARJETA"
                    MostrarSeccionTarjeta()
                Case "CTA CTE"
                    MostrarSeccionCtaCte()
                Case "TRANSFERENCIA", "TRANSFERENCIA A RENDIR"
                    MostrarSeccionTransferencia()
                ' Unlike the other named types, ANTICIPO also arranges the buttons on the general
                ' payment box and focuses the amount, the same steps as the default case.
                Case "ANTICIPO"
                    MostrarSeccionAnticipo()
                    AcomodarBotones(gbxPago, txtImporte)
                    txtImporte.Select()
                Case Else
                    AcomodarBotones(gbxPago, txtImporte)
                    txtImporte.Select()
            End Select
        End With
        ' Runs after the section is shown, for every selected method.
        MostrarAccesosRapidos(cbxFormaPago.SelectedItem, lblAtajosTarjeta)
    End Sub


#Region "Otros"
    ''' <summary>
    ''' Only CTA CTE reacts to amount edits, recomputing plans and checking the account. The match
    ''' uses the combo's displayed text, not the item's tipo, so it depends on that text equalling
    ''' the type.
    ''' </summary>
    Private Sub txtImporte_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtImporte.TextChanged
        Select Case cbxFormaPago.Text
            Case "CHEQUE TERCERO"
                Exit Sub
            Case "TARJETA"
                Exit Sub
            Case "CTA CTE"
                ActualizarPlanesCtaCte()
                ControlarCtaCte()
        End Select

    End Sub

    ''' <summary>
    ''' Enter behaves like the add button, which is called with Nothing for both sender and
    ''' arguments.
    ''' </summary>
    Private Sub txtImporte_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtImporte.KeyDown
        If e.KeyCode = Keys.Enter Then btnAgregarPago_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' A numeric zero is rejected only on a visible, enabled box, and non-numeric text passes this
    ''' first test. For CTA CTE the balance test below is skipped unless
    ''' Param_BLOQUEA_CTACTE_SIN_CUPO is set.
    ''' </summary>
    Private Sub txtImporte_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtImporte.Validating
        erpError.SetError(sender, Nothing)

        With CType(sender, TextBox)
            If .Visible AndAlso .Enabled _
                AndAlso IsNumeric(.Text) AndAlso CDec(.Text) = 0 Then
                erpError.SetError(sender, "Indique el dato")
                e.Cancel = True
                Exit Sub
            End If
        End With
        With CType(cbxFormaPago.SelectedItem, forma_pago)
            If .tipo = "CTA CTE" AndAlso Not cfg_Configuracion.Param_BLOQUEA_CTACTE_SIN_CUPO Then Exit Sub
        End With

        With CType(cbxFormaPago.SelectedItem, forma_pago)
            If ComprobanteFormaPago = "FACTURA" Or ComprobanteFormaPago = "NOTA DE DEBITO" _
                Or ComprobanteFormaPago = "COBRANZA" Or ComprobanteFormaPago = "PREFACTURA" Then

                ' The balance check runs only when the balance label is visible and both its Tag
                ' and the amount are numeric. With Tag 1500, an amount of 2000 is rejected and
                ' 1500 passes, since only a strictly greater amount fails.
                If lblSaldo.Visible AndAlso IsNumeric(lblSaldo.Tag) AndAlso IsNumeric(txtImporte.Text) Then
                    If CDec(lblSaldo.Tag) < txtImporte.Text Then
                        erpError.SetError(txtImporte, "El importe no puede ser superior al saldo de " & .nombre.ToLower)
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            End If
        End With
        ' Reached only when every check passed, so any earlier error mark is cleared.
        erpError.SetError(txtImporte, Nothing)
    End Sub

#End Region

    ''' <summary>
    ''' The payments context menu does not open when the grid has no current row.
    ''' </summary>
    Private Sub cmsPagos_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsPagos.Opening
        If dgvPago.CurrentRow Is Nothing Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Enters edit mode: the row's bound payment becomes both Cls.Pago and PagoActual, modif is
    ''' set, and the add button switches to a confirm image and tooltip. Bloquear(True) then locks
    ''' the method combo, grid, accept and cancel while the change is pending. The current row is
    ''' not checked for Nothing here.
    ''' </summary>
    Private Sub btnModificarPago_Click(sender As Object, e As EventArgs) Handles btnModificarPago.Click
        Cls.Pago = dgvPago.CurrentRow.DataBoundItem
        PagoActual = Cls.Pago
        modif = True
        Me.btnAgregarPago.Image = My.Resources.predeterminado
        ToolTip1.SetToolTip(Me.btnAgregarPago, "Confirmar cambios")
        MostrarPago()
        Bloquear(True)
    End Sub

    ''' <summary>
    ''' The list removal comes before PrecargarImporte, RefrescarGrilla and the section reset, so
    ''' they run on the list without the removed payment. The event is raised last, carrying the
    ''' updated list.
    ''' </summary>
    Private Sub btnQuitarPago_Click(sender As Object, e As EventArgs) Handles btnQuitarPago.Click
        If dgvPago.CurrentRow Is Nothing Then Exit Sub

        Cls.Pago = dgvPago.CurrentRow.DataBoundItem

        PagoActual = New pago

        Cls.lstPagos.Remove(Cls.Pago)

        PrecargarImporte()
        RefrescarGrilla()

        cbxFormaPago_SelectedIndexChanged(Nothing, Nothing)

        RaiseEvent PagosModificados(Cls.lstPagos)
    End Sub


    ''' <summary>
    ''' True disables the method combo, grid and accept and cancel buttons; False re-enables them
    ''' all.
    ''' </summary>
    Private Sub Bloquear(valor As Boolean)
        cbxFormaPago.Enabled = Not valor
        dgvPago.Enabled = Not valor
        btnAceptar.Enabled = Not valor
        btnCancelar.Enabled = Not valor
    End Sub

    Private Sub tbcPagos_KeyDown(sender As Object, e As KeyEventArgs) Handles tbcPagos.KeyDown
        If e.KeyCode = Keys.Enter Then btnAgregarPago_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' For a type with its own tab, any tab change is cancelled whenever the tab shown at that
    ''' moment is not that type's tab. Types without a tab, such as ANTICIPO, never cancel a change.
    ''' </summary>
    Private Sub tbcPagos_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tbcPagos.Selecting
        If cbxFormaPago.SelectedItem Is Nothing Then Exit Sub
        Select Case DirectCast(Me.cbxFormaPago.SelectedItem, forma_pago).tipo
            Case "CHEQUE TERCERO"
                If Not tbcPagos.SelectedTab Is tbpCheques Then e.Cancel = True
            Case "E-CHEQ CHEQUE TERCERO"
                If Not tbcPagos.SelectedTab Is tbpCheques Then e.Cancel = True

            Case "TARJETA"
                If Not tbcPagos.SelectedTab Is tbpTarjeta Then e.Cancel = True
            Case "CTA CTE"
                If Not tbcPagos.SelectedTab Is tbpCtaCte Then e.Cancel = True
            Case "TRANSFERENCIA", "TRANSFERENCIA A RENDIR"
                If Not tbcPagos.SelectedTab Is tbpTransferencia Then e.Cancel = True
        End Select
    End Sub


#Region "Cheque"

    ''' <summary>
    ''' Runs only while inicializarCheque is True and clears it at once, so a later call returns
    ''' immediately. Defaults for the pay-to name and account holder are set only on that first
    ''' call.
    ''' </summary>
    Private Sub InicializarControlesCheques()
        If Not inicializarCheque Then Exit Sub
        inicializarCheque = False
        With cbxChequeBanco
            .ValueMember = "id"
            .DisplayMember = "vNroNombre"

            'Botó [indique el banco] en la lista
            lstB.Clear()
            ' lstB is cleared and refilled, so it holds only the enumerated banks plus the
            ' placeholder. It is also the list that the bank-code filter reads.
            lstB.AddRange(ClsEnumerados.Instancia.lst_Banco)

            ' The placeholder is given only a name, so its id keeps its default value. Because of
            ' that, selecting it leaves the bank-name box editable for a free-text bank.
            Dim dummy As New banco With {.nombre = "(Indique el banco)"}
            lstB.Insert(0, dummy)

            .DataSource = lstB
            'Ajuste de columnas
            cbxAjustaAnchoLista(cbxChequeBanco)

            'Sugerencias mientras se escribe
            .AutoCompleteMode = AutoCompleteMode.Suggest

            ' The custom suggest helper with Contains mode matches typed text anywhere in the
            ' vNroNombre display text, not only at its start.
            .DropDownListElement.AutoCompleteSuggest = New CustomAutoCompleteSuggestHelper(cbxChequeBanco.DropDownListElement)
            .DropDownListElement.AutoCompleteSuggest.SuggestMode = Telerik.WinControls.UI.SuggestMode.Contains
        End With

        ' A cheque's emission date cannot be set later than today.
        dtpChequeEmision.MaxDate = ClsMain.FechaHoy
        txtChequePagueseA.Text = ClsVariablesSesion.Instancia.Empresa.razonsocial
        txtChequeTitular.Text = Cls.Cliente.ApeyNom
    End Sub

    ''' <summary>
    ''' Initialises the controls once, then shows the cheque tab. The cheque amount box and Label4
    ''' appear only when the general amount box is hidden. A cheque with no number is treated as new
    ''' and gets a suggested number; otherwise its saved fields are loaded for modification.
    ''' </summary>
    Private Sub MostrarSeccionCheque()
        InicializarControlesCheques()
        spcAbajo.Panel1Collapsed = False
        tbcPagos.SelectedTab = tbpCheques

        AcomodarBotones(gbxCheque, txtChequeBanco)
        txtChequeNro.Select()

        If txtChequeBanco.Enabled Then txtChequeBancoCod.Text = ""

        txtChequeImporte.Visible = Not txtImporte.Visible
        Label4.Visible = Not txtImporte.Visible

        Dim ch As cheque = Cls.Pago.ChequeMovimiento.Cheque

        txtChequeNro.Text = ch.nro_cheque

        'Si no encuentra el pago con el cheque, muestra uno nuevo
        If String.IsNullOrWhiteSpace(ch.nro_cheque) Then
            ' Matches payments of the same method and the same bank. Bank id equality counts only
            ' when the selected id is nonzero, because that value is also converted to Boolean.
            ' With no bank selected (id 0), the typed bank name is compared with each cheque's,
            ' trimmed and uppercased.
            Dim ultimo = From p In Cls.lstPagos
                         Where p.forma_pago_id = cbxFormaPago.SelectedValue _
                         AndAlso ((p.ChequeMovimiento.Cheque.banco_id = cbxChequeBanco.SelectedValue _
                                   AndAlso cbxChequeBanco.SelectedValue) _
                        OrElse (cbxChequeBanco.SelectedValue = 0 _
                         And txtChequeBanco.Text.Trim.ToUpper = p.ChequeMovimiento.Cheque.banco.Trim.ToUpper))

            ' The ordering is by the value of the number. Val of the last one plus 1 is proposed,
            ' e.g. a last cheque "0457" gives 458.
            Dim ultimoOrdenado = ultimo.OrderBy(Function(p) Val(p.ChequeMovimiento.Cheque.nro_cheque))
            ' Non-numeric numbers give Val 0 and sort first. For "12", "9" and "X" the order is X,
            ' 9, 12, so 13 is proposed.
            If Not ultimoOrdenado Is Nothing AndAlso ultimoOrdenado.Count > 0 Then txtChequeNro.Text = Val(ultimoOrdenado.Last.ChequeMovimiento.Cheque.nro_cheque) + 1
        Else
            txtChequeImporte.Text = ch.importe
            gbxCheque.Text = "Modificar Cheque Nro: " & ch.nro_cheque
            txtChequeTitular.Text = ch.titular_cuenta
            txtChequePagueseA.Text = ch.paguese_a
            dtpChequeEmision.Value = ch.fecha_emision
            dtpChequeVencimiento.Value = ch.vencimiento

            'Me aseguro de que se cargue el banco.
            Dim banco As String = ch.banco
            ' Setting the bank code first refilters the combo to banks with that code, so the id
            ' is selected from the filtered list. The selection handler then fills and locks the
            ' bank name.
            If ch.banco_id > 0 Then
                txtChequeBancoCod.Text = ch.BancoObj().nro_banco
                cbxChequeBanco.SelectedValue = ch.banco_id
            Else
                ' Selecting the combo clears the bank-name box, so the saved free-text name is
                ' written after the selection or it would be lost.
                txtChequeBancoCod.Text = ""
                cbxChequeBanco.SelectedValue = ch.banco_id
                txtChequeBanco.Text = ch.banco
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the cheque controls into Cls.Pago's cheque and also makes the payment's importe equal
    ''' to the cheque amount. The amount comes from the cheque box when it is visible, otherwise
    ''' from the general amount box.
    ''' </summary>
    Private Sub TomarCheque()
        With Cls.Pago.ChequeMovimiento.Cheque
            .pertenece = "TERCERO"
            .nro_cheque = txtChequeNro.Text
            If txtChequeImporte.Visible Then
                .importe = CDec(txtChequeImporte.Text)
            Else
                .importe = txtImporte.Text
            End If
            Cls.Pago.importe = .importe

            .fecha_emision = dtpChequeEmision.Value
            .vencimiento = dtpChequeVencimiento.Value
            .titular_cuenta = txtChequeTitular.Text
            .paguese_a = txtChequePagueseA.Text
            ' For a placeholder or free-text bank this stores the combo's value, while banco keeps
            ' the typed name. For a listed bank, banco holds the name the combo handler copied.
            .banco_id = cbxChequeBanco.SelectedValue
            .banco = txtChequeBanco.Text
            ' e_cheq is True only for the E-CHEQ type.
            .e_cheq = Cls.Pago.Forma_pago.tipo = "E-CHEQ CHEQUE TERCERO"
        End With
    End Sub

    Private Sub txtNro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles _
        txtChequeNro.KeyPress, txtChequeBancoCod.KeyPress

        ' The character returned by contDecimal replaces the typed one, with the same settings for
        ' the cheque number and the bank code.
        e.KeyChar = contDecimal(sender, e.KeyChar, True, 2)
    End Sub

    Private Sub txtChequeBancoCod_TextChanged(sender As Object, e As EventArgs) Handles txtChequeBancoCod.TextChanged
        With cbxChequeBanco
            ' An empty code or one whose Val is 0, such as "0", keeps the whole list, placeholder
            ' included. Any other code keeps only banks whose nro_banco equals the text. Results
            ' are sorted by bank number, then id.
            .DataSource = lstB.Where(Function(x) (String.IsNullOrWhiteSpace(txtChequeBancoCod.Text) OrElse Val(txtChequeBancoCod.Text) = 0) _
                                     OrElse x.nro_banco = txtChequeBancoCod.Text) _
                               .OrderBy(Function(x) x.nro_banco).ThenBy(Function(x) x.id).ToList
        End With

    End Sub

    Private Sub cbxChequeBanco_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxChequeBanco.SelectedIndexChanged
        ' A bank with id above 0 fills and locks the name box. The placeholder, or no selection,
        ' leaves it empty and editable for a free-text bank.
        txtChequeBanco.Text = ""
        txtChequeBanco.Enabled = True
        If Not cbxChequeBanco.SelectedItem Is Nothing Then
            With CType(cbxChequeBanco.SelectedItem.DataBoundItem, banco)
                If .id > 0 Then
                    txtChequeBanco.Text = .nombre
                    txtChequeBanco.Enabled = False
                End If
            End With
        End If
    End Sub

    Private Sub txtChequeImporte_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtChequeImporte.KeyPress
        ' The character returned by contDecimalSigno replaces the typed one.
        e.KeyChar = contDecimalSigno(sender, e.KeyChar, True, False, 2)
    End Sub

    Private Sub dtpCheque_ValueChanged(sender As Object, e As EventArgs) Handles dtpChequeVencimiento.ValueChanged, dtpChequeEmision.ValueChanged
        ' Raising the maturity's minimum to the emission date keeps the picker from allowing an
        ' earlier maturity. Validation then runs at once with a fresh argument object whose Cancel
        ' is ignored, so it only updates the error mark.
        If sender Is dtpChequeEmision Then dtpChequeVencimiento.MinDate = dtpChequeEmision.Value
        dtpCheque_Validating(sender, New System.ComponentModel.CancelEventArgs)
    End Sub

    Private Sub txtCheque_TextChanged(sender As Object, e As EventArgs) Handles txtChequeNro.TextChanged, txtChequeTitular.TextChanged, txtChequeBanco.TextChanged, txtChequeImporte.TextChanged, txtChequePagueseA.TextChanged

    End Sub

    ''' <summary>
    ''' Only the date parts are compared, so the same day passes. Emission on day 10 with maturity
    ''' on day 9 puts the error on the maturity picker, whichever picker is validating.
    ''' </summary>
    Private Sub dtpCheque_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles dtpChequeEmision.Validating, dtpChequeVencimiento.Validating
        erpError.SetError(dtpChequeVencimiento, Nothing)
        With CType(sender, DateTimePicker)
            If .Visible And .Enabled Then
                If dtpChequeEmision.Value.Date > dtpChequeVencimiento.Value.Date Then
                    erpError.SetError(dtpChequeVencimiento, "La emisión debe ser anterior o igual a la fecha de cobro")
                    e.Cancel = True
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Shared by all cheque text boxes: hidden or disabled boxes are never checked, and blank text
    ''' fails.
    ''' </summary>
    Private Sub txtCheque_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtChequeNro.Validating, txtChequeTitular.Validating, txtChequeBanco.Validating, txtChequeImporte.Validating, txtChequePagueseA.Validating
        erpError.SetError(sender, Nothing)
        With CType(sender, TextBox)
            If .Visible And .Enabled Then
                If String.IsNullOrWhiteSpace(.Text) Then
                    erpError.SetError(sender, "Indique el dato")
                    e.Cancel = True
                Else
                    If sender Is txtChequeNro Then
                        'Si ya se encuentra en la lista de pagos, salió en la sección anterior. No lo llevo.
                        If cbxChequeBanco.SelectedValue > 0 Then
                            If Cls.Cliente.entidad_id > 0 Then
                                If (Cls.lstPagos.Exists(Function(x) x.forma_pago_id = Me.cbxFormaPago.SelectedValue AndAlso
                                                       x.ChequeMovimiento.Cheque.nro_cheque = Me.txtChequeNro.Text.Trim AndAlso
                                                       x IsNot Me.Cls.Pago AndAlso
                                                       x.ChequeMovimiento.Cheque.banco_id = Me.cbxChequeBanco.SelectedValue)) Then
                                    erpError.SetError(sender, "Ya se ha cargado este número de cheque")
                                    e.Cancel = True
                                Else
                                    If Cls.ChequeRepetido(txtChequeNro.Text, Cls.Cliente.entidad_id, Me.cbxChequeBanco.SelectedValue) Then
                                        erpError.SetError(sender, "Ya existe este número de cheque")
                                        e.Cancel = True
                                    End If
                                End If
                            End If
                        End If
                    ElseIf sender Is txtChequeImporte Then
                        ' OrElse makes CDec run only on non-blank numeric text. Text like "abc"
                        ' and the value 0 both give "Indique el importe".
                        If Not (Not String.IsNullOrWhiteSpace(txtChequeImporte.Text) AndAlso IsNumeric(txtChequeImporte.Text)) _
                            OrElse CDec(txtChequeImporte.Text) = 0 Then
                            erpError.SetError(sender, "Indique el importe")
                            e.Cancel = True
                        End If
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' A bank counts as given when a real bank is selected or a name is typed, and a missing bank
    ''' puts the error on the name box, not the combo. Otherwise the name box goes through the
    ''' shared text validation, which does nothing when that box is disabled for a listed bank.
    ''' </summary>
    Private Sub cbxChequeBanco_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbxChequeBanco.Validating
        erpError.SetError(sender, Nothing)
        With cbxChequeBanco
            If .Visible And .Enabled Then
                If (.SelectedItem Is Nothing OrElse .SelectedValue = 0) _
                     And String.IsNullOrWhiteSpace(txtChequeBanco.Text) Then
                    erpError.SetError(txtChequeBanco, "Indique el banco")
                    e.Cancel = True
                Else
                    txtCheque_Validating(txtChequeBanco, e)
                End If
            End If
        End With
    End Sub
#End Region

#Region "Tarjeta"

    ''' <summary>
    ''' Runs once per inicializarTarjeta flag. It lists active cards with no sub-cards, restricted
    ''' to the payment method's card type when it has one, matched trimmed and uppercased. Because
    ''' of the flag, that type filter is fixed at the first call.
    ''' </summary>
    Private Sub InicializarControlesTarjeta()
        If Not inicializarTarjeta Then Exit Sub
        inicializarTarjeta = False
        With cbxTarjeta
            .DisplayMember = "nombre"
            .ValueMember = "id"
            .DataSource = ClsEnumerados.Instancia.lst_tarjeta.FindAll(Function(x) x.activo AndAlso x.lst_Tarjeta.Count = 0 AndAlso (String.IsNullOrWhiteSpace(Cls.Pago.Forma_pago.vTarjetaTipo) OrElse (Cls.Pago.Forma_pago.vTarjetaTipo.Trim.ToUpper = x.tipo.Trim.ToUpper)))
            cbxAjustaAncho(cbxTarjeta)
        End With
    End Sub

    ''' <summary>
    ''' Initialises, shows the card tab and restores saved card data before checking for a posnet.
    ''' With none registered it warns, resets the method combo to its first item, which re-runs the
    ''' method change handler, and stops.
    ''' </summary>
    Private Sub MostrarSeccionTarjeta()
        InicializarControlesTarjeta()
        spcAbajo.Panel1Collapsed = False
        tbcPagos.SelectedTab = tbpTarjeta

        AcomodarBotones(gbxTarjeta, txtCupon)

        cbxTarjeta.Select()

        CargarPagoTarjeta()

        If ClsEnumerados.Instancia.lst_PosnetSucursal.Count = 0 Then
            MessageBox.Show("No existe un posnet registrado en el sistema.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            cbxFormaPago.SelectedIndex = 0
            Exit Sub
        End If

        cbxTarjeta_SelectedIndexChanged(Nothing, Nothing)

        'Mostrar lote, cupón o el control de nuevo lote
        If OcultarLoteCupon Then
            lblLote.Visible = False
            cbxLote.Visible = False
            lblCupon.Visible = False
            txtCupon.Visible = False
            btoNuevoLote.Visible = False
        Else

            cbxPosnet_SelectedIndexChanged(Nothing, Nothing)
            cbxPosnet.SelectedValue = Cls.Posnet.id
        End If

    End Sub

    ''' <summary>
    ''' A tarjeta_cobro id above 0 marks a saved card payment to restore; otherwise only the coupon
    ''' is cleared. The card is selected before the posnet, plan, lot and bank are set.
    ''' </summary>
    Private Sub CargarPagoTarjeta()
        Dim pt = Cls.Pago.PagoTarjeta
        If pt.Tarjeta_Cobro.id > 0 Then
            cbxTarjeta.SelectedValue = pt.Tarjeta_Cobro.tarjeta_id
            cbxPosnet.SelectedValue = pt.Lote_.posnet_id
            cbxPlan.SelectedValue = pt.tarjeta_cobro_id
            txtCupon.Text = pt.cupon
            ' The lot is restored into whichever lot control is visible, the combo by id or the
            ' text box by number.
            If cbxLote.Visible Then
                cbxLote.SelectedValue = pt.Lote_.id
            ElseIf txtLote.Visible Then
                txtLote.Text = pt.Lote_.nro_lote
            End If

            'Elegir el plan de financiacion
            If pt.Tarjeta_Banco.banco_id > 0 Then
                ' Searches cbxBanco's current items, each cast to tarjeta_banco, for the one
                ' matching both the plan and the bank.
                Dim entcol = From i As tarjeta_banco In cbxBanco.Items.Cast(Of Object)
                Where i.tarjeta_cobro_id = pt.tarjeta_cobro_id AndAlso i.banco_id = pt.Tarjeta_Banco.banco_id
                If entcol.Any Then cbxBanco.SelectedIndex = cbxBanco.Items.IndexOf(entcol.First)
            End If
        Else
            txtCupon.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Returns True and marks txtCupon when the coupon is repeated. Checks run only when the
    ''' VALIDAR CUPON TARJETA parameter reads "1" and lot and coupon are shown.
    ''' </summary>
    Private Function CuponInvalido() As Boolean
        If "1" = modEntities.parametro.GetValor("VALIDAR CUPON TARJETA", "1", "1=Verifica que el usuario haya cargado el cupón de tarjeta y que no esté repetido. 0=No controla, permite cualquier valor o vacío.", ClsEnumerados.Acceso.Ventas, "VENTA") Then
            If Not OcultarLoteCupon Then
                Dim p As New pago

                'Cupón repetido en la base
                If Cls.Lote.id > 0 Then p = Cls.CuponRepetido(Cls.Lote.id, txtCupon.Text)
                If p.id > 0 Then
                    ' A coupon used on a receipt fails even if that payment is the one being
                    ' edited. When the match is the edited payment itself, the function returns
                    ' False and the in-memory check below is skipped.
                    If p.recibo_id > 0 Then
                        erpError.SetError(txtCupon, "Cupón repetido (usado en recibo nro " & p.Recibo.nro_recibo & ")")
                    ElseIf p.factura_id > 0 And p.id <> Cls.Pago.id Then
                        erpError.SetError(txtCupon, "Cupón repetido (usado en factura nro " & p.Factura.nro_factura & ")")
                    ElseIf p.id <> Cls.Pago.id Then
                        erpError.SetError(txtCupon, "Cupón repetido")
                    Else
                        Return False
                    End If
                    Return True
                End If

                'Cupón repetido en esta carga de venta
                Dim pt = getLstPagosTarjeta.Find(Function(x) x.Lote_.posnet_id = Cls.Posnet.id And x.Lote_.nro_lote = Cls.Pago.PagoTarjeta.Lote_.nro_lote And x.cupon = txtCupon.Text And x IsNot Cls.Pago.PagoTarjeta)

                If pt IsNot Nothing Then
                    erpError.SetError(txtCupon, "Cupón repetido en esta factura")
                    Return True
                End If
            End If
        End If
        ' False when validation is off, lot and coupon are hidden, or no repeat was found.
        Return False
    End Function

#End Region

End Class
