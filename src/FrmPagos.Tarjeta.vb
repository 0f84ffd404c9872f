' Handles the card-payment part of the payment form. Selecting a card rebinds the bank and posnet
' lists. Changing the posnet or bank reloads the plans, and changing the plan shows the
' instalments and the surcharge. Validating handlers keep focus on a control until it holds an
' acceptable value. TomarPagoTarjeta then copies every choice into Cls.Pago.PagoTarjeta. State is
' shared through Cls (Pago, Posnet, lstLotes, Lote) and through form fields such as modifCupon, so
' a card must be selected before plans can load. Option Compare Text makes the = and <> string
' comparisons below case-insensitive.
Option Compare Text
Imports modEntities
Imports modFunciones
Partial Public Class FrmPagos
    Inherits System.Windows.Forms.Form

#Region " Tarjeta "
    ''' <summary>
    ''' Copies the card, bank, plan, promotion, posnet, lot and coupon choices into the payment's
    ''' card record, and may set the payment surcharge. It leaves early, before .Pago is linked at
    ''' the end, when the typed coupon is rejected by CuponInvalido.
    ''' </summary>
    Private Sub TomarPagoTarjeta()
        With Cls.Pago.PagoTarjeta
            ' A non-numeric coupon is stored as 0. The lot block below overwrites it only with a
            ' numeric coupon that passes CuponInvalido.
            If IsNumeric(txtCupon.Text) Then
                .cupon = txtCupon.Text
            Else
                .cupon = 0
            End If
            ' The plan handler sets NUDCuotas from the chosen plan and locks it, so this is the
            ' plan's instalment count.
            .cuotas = CInt(NUDCuotas.Value)
            .fecha = ClsMain.FechaHoy

            .Tarjeta_Banco = CType(cbxBanco.SelectedItem, tarjeta_banco)
            .tarjeta_cobro_id = CType(cbxPlan.SelectedValue, Integer)
            .Tarjeta_Cobro = CType(cbxPlan.SelectedItem, tarjeta_cobro)
            ' A real plan brings its best promotion, computed in CargarPlanes by
            ' CargarMejorPromocion, and the promotion's percentages and client cap are copied
            ' here. Without a plan, the bank and promotion fields are cleared to zero or Nothing.
            If .tarjeta_cobro_id > 0 Then
                .v_Promocion = .Tarjeta_Cobro.v_mejor_promocion
                .Tarjeta_Promocion = .Tarjeta_Cobro.v_mejor_promocion
                .tarjeta_promocion_id = .Tarjeta_Promocion.id
                .porcentaje_banco = .Tarjeta_Promocion.porcentaje_banco
                .porcentaje_comercio = .Tarjeta_Promocion.porcentaje_comercio
                .porcentaje_tarjeta = .Tarjeta_Promocion.porcentaje_tarjeta
                .tope_cliente = .Tarjeta_Promocion.tope_cliente
            Else
                .tarjeta_banco_id = 0
                .v_Promocion = Nothing
                .Tarjeta_Banco = Nothing
                .tarjeta_promocion_id = 0
                .Tarjeta_Promocion = Nothing
                .porcentaje_banco = 0.0
                .porcentaje_comercio = 0.0
                .porcentaje_tarjeta = 0.0
                .tope_cliente = 0.0

            End If
            ' This is read after both branches, so tarjeta_banco_id follows the bank combo even
            ' when no plan is chosen.
            .tarjeta_banco_id = CType(cbxBanco.SelectedValue, Integer)
            .setAdicional(pago_tarjeta.vNombreAdicPosnetId, cbxPosnet.SelectedValue)
            ' The surcharge is applied only when the label is shown, outside coupon-modification
            ' mode, and when the plan's best promotion is not interest-free. This is the negation
            ' of the test that cbxPlan_SelectedIndexChanged uses for cuotas_sin_interes.
            If lblRecargo.Visible Then
                If Not modifCupon Then
                    If .Tarjeta_Cobro.v_mejor_promocion.id = 0 OrElse Not .Tarjeta_Cobro.v_mejor_promocion.vAdicSinInteres Then
                        Cls.Pago.recargo = .Tarjeta_Cobro.recargo
                        ' When a new payment (id 0) is added while payments are being modified and
                        ' its amount differs from the total, the surcharge drops back to 0. The
                        ' plan label warns about this case.
                        If SeEstaModificandoPagos AndAlso PagoActual.id = 0 Then
                            If Cls.Pago.importe <> Cls.Pago.v_total Then
                                Cls.Pago.recargo = 0
                            End If
                        End If
                    End If
                End If
            End If


            ' In coupon-modification mode the lot comes from the typed number, looked up on the
            ' current posnet, and also becomes Cls.Lote. Otherwise it comes from the lot combo.
            If Not OcultarLoteCupon Then
                If modifCupon Then
                    Dim lote As lote = Cls.Posnet.GetLote(CInt(txtLote.Text))
                    If lote IsNot Nothing Then
                        .Lote_ = lote
                        .lote_id = .Lote_.id
                        .lote = .Lote_.nro_lote
                        Cls.Lote = lote
                        If IsNumeric(txtCupon.Text) Then
                            ' Return skips the assignment of .Pago at the end of the method.
                            If CuponInvalido() Then Return
                            .cupon = txtCupon.Text
                        End If
                    End If
                Else
                    If cbxLote.SelectedItem IsNot Nothing Then
                        .Lote_ = CType(cbxLote.SelectedItem, lote)
                        .lote_id = .Lote_.id
                        .lote = .Lote_.nro_lote
                        If IsNumeric(txtCupon.Text) Then
                            If CuponInvalido() Then Return
                            .cupon = txtCupon.Text
                        End If
                    End If
                End If
            End If
            .Pago = Cls.Pago
        End With
    End Sub

    ''' <summary>
    ''' Card payments are those whose plan id is above 0. Only their card records are returned, in
    ''' list order.
    ''' </summary>
    Private ReadOnly Property getLstPagosTarjeta As List(Of pago_tarjeta)
        Get
            With Cls.lstPagos
                Return .FindAll(Function(x) x.PagoTarjeta.tarjeta_cobro_id > 0).Select(Function(x) x.PagoTarjeta).ToList
            End With
        End Get
    End Property

    ''' <summary>
    ''' The previous posnet, bank and plan are remembered by posnet id, bank_id and instalment count
    ''' before the lists are rebound. The new card's matching rows can then be reselected at the
    ''' end.
    ''' </summary>
    Private Sub cbxTarjeta_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxTarjeta.SelectedIndexChanged
        If cbxPosnet.SelectedValue IsNot Nothing Then PosnetIdSeleccionado = CInt(cbxPosnet.SelectedValue)
        If cbxBanco.SelectedItem IsNot Nothing Then BancoIdSeleccionado = CType(cbxBanco.SelectedItem, tarjeta_banco).banco_id
        If cbxPlan.SelectedItem IsNot Nothing Then CuotaSeleccionado = CType(cbxPlan.SelectedItem, tarjeta_cobro).cuota
        Dim fecha_cupon As Date
        If cbxTarjeta.SelectedItem IsNot Nothing Then
            ' A "(Sin Especificar)" placeholder heads the bank list, followed by the card's banks
            ' sorted by Banco.orden.
            Dim vacio As New tarjeta_banco
            vacio.Banco.nombre = "(Sin Especificar)"
            vacio.banco_id = 0
            Dim lstTarjetaBanco As New List(Of tarjeta_banco)
            lstTarjetaBanco.Add(vacio)
            lstTarjetaBanco.AddRange(CType(cbxTarjeta.SelectedItem, tarjeta).lst_TarjetaBanco.OrderBy(Function(x) x.Banco.orden))
            With cbxBanco
                .DisplayMember = "v_banco"
                .ValueMember = "id"
                .DataSource = lstTarjetaBanco
                ' The configured default bank is matched against the tarjeta_banco row id, which
                ' is the combo's ValueMember, and applies only when the setting is numeric and
                ' found.
                Dim BancoDefectoTarjeta As String = modEntities.parametro.GetValor("BANCO DEFECTO TARJETA", "", "Id del banco por defecto para seleccionar en ventas con Tarjeta.", ClsEnumerados.Acceso.Usuario, "VENTA")
                If IsNumeric(BancoDefectoTarjeta) Then
                    Dim tb = lstTarjetaBanco.Find(Function(x) x.id = BancoDefectoTarjeta)
                    If tb IsNot Nothing Then .SelectedValue = tb.id
                End If
            End With
            ' A coupon date still at its type default is replaced by today. The date is then
            ' stamped on every plan of the card.
            fecha_cupon = IIf(Cls.Pago.PagoTarjeta.fecha = dbCOLUMNS.getDefaultValue(Cls.Pago.PagoTarjeta.fecha.GetType), ClsMain.FechaHoy, Cls.Pago.PagoTarjeta.fecha)
            For Each it As tarjeta_cobro In CType(cbxTarjeta.SelectedItem, tarjeta).lst_TarjetaCobro
                it.v_fecha_cupon = fecha_cupon
            Next
        End If
        With cbxPosnet
            .DisplayMember = "v_Nro_Descripcion"
            .ValueMember = "id"
            Dim Tar_cobro_id As Integer = 0
            Dim lstPosnet As New List(Of posnet)
            If cbxTarjeta.SelectedValue IsNot Nothing Then
                Tar_cobro_id = CInt(cbxTarjeta.SelectedValue)
            End If
            ' A parameter value of "1" means coupons are controlled per branch. Any other value
            ' means they are controlled centrally.
            Dim AdministraProvinarg As Boolean = "1" = parametro.GetValor("CONTROL DE CUPONES POR SUCURSAL", "1", """1"" Indica que el control de cupones se realiza en cada sucursal  y 0 en administracion se controla todo", ClsEnumerados.Acceso.Administrador, "CAJA")
            ' When modifying coupons under central control, the list holds company posnets that
            ' own a lot containing a card payment with that lot's number. Otherwise it holds
            ' branch posnets tied, through their tarjeta_comercio, to a plan whose id equals the
            ' card combo's value.
            If modifCupon And Not AdministraProvinarg Then
                lstPosnet = ClsEnumerados.Instancia.lst_PosnetEmpresa.FindAll(Function(x) x.lst_Lote.Exists(Function(y) (y.lst_pago.Exists(Function(z) z.PagoTarjeta.tarjeta_cobro_id > 0 AndAlso z.lote = y.nro_lote))))
            Else
                lstPosnet = ClsEnumerados.Instancia.lst_PosnetSucursal.FindAll(Function(x) x.lst_TarjetaComercio.Exists(Function(y) y.tarjeta_comercio.lst_TarjetaCobro.Exists(Function(z) z.id = Tar_cobro_id)))
            End If
            ' A "(Seleccionar...)" row is inserted first. The existing payment's lot posnet takes
            ' precedence, then the saved posnet setting if it appears in the list.
            Dim posnetdefault As New posnet With {.descripcion = "(Seleccionar...)"}
            lstPosnet.Insert(0, posnetdefault)
            .DataSource = lstPosnet
            If Cls.Pago.PagoTarjeta.Lote_.posnet_id > 0 Then
                .SelectedValue = CInt(Cls.Pago.PagoTarjeta.Lote_.posnet_id)
            ElseIf My.Settings.idPosnet > 0 AndAlso lstPosnet.Exists(Function(x) x.id = My.Settings.idPosnet) Then
                .SelectedValue = CInt(My.Settings.idPosnet)
            End If
            Dim lstPosnetSinCero = lstPosnet.FindAll(Function(x) x.id <> 0)
            ' Rows with id 0 are not counted. For example, the list [placeholder, posnet 7]
            ' selects 7 and locks the combo, while two or more real posnets leave it open.
            If lstPosnetSinCero.Count > 1 Then
                .Enabled = True
            Else
                If lstPosnetSinCero.Count > 0 Then
                    .SelectedValue = lstPosnetSinCero.First.id
                    .Enabled = False
                End If
            End If
            FuncUtiles.cbxAjustaAncho(cbxPosnet)
        End With

        ' The choices remembered at the top run last, so they override the defaults picked above
        ' whenever the new lists contain them.
        If PosnetIdSeleccionado > 0 Then
            Dim seleccionado = cbxPosnet.Items.Cast(Of Object).[Select](Function(i) DirectCast(i, posnet)).Where(Function(i) i.id = PosnetIdSeleccionado)
            If seleccionado.Any Then cbxPosnet.SelectedIndex = cbxPosnet.Items.IndexOf(seleccionado.First)
        End If

        If BancoIdSeleccionado > 0 Then
            Dim seleccionado = cbxBanco.Items.Cast(Of Object).[Select](Function(i) DirectCast(i, tarjeta_banco)).Where(Function(i) i.banco_id = BancoIdSeleccionado)
            If seleccionado.Any Then cbxBanco.SelectedIndex = cbxBanco.Items.IndexOf(seleccionado.First)
        End If

        If CuotaSeleccionado > 0 Then
            Dim seleccionado = cbxPlan.Items.Cast(Of Object).[Select](Function(i) DirectCast(i, tarjeta_cobro)).Where(Function(i) i.cuota = CuotaSeleccionado)
            If seleccionado.Any Then cbxPlan.SelectedIndex = cbxPlan.Items.IndexOf(seleccionado.First)
        End If
    End Sub

    ''' <summary>
    ''' Reloads the open lots for the chosen posnet and updates Cls.Posnet before CargarPlanes,
    ''' which filters tarjeta_comercio by Cls.Posnet.id.
    ''' </summary>
    Private Sub cbxPosnet_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxPosnet.SelectedIndexChanged
        If cbxPosnet.SelectedItem IsNot Nothing Then
            If cbxPosnet.SelectedValue <> Cls.Posnet.id Then
                Cls.lstLotes = CType(cbxPosnet.SelectedItem, posnet).LotesAbierto
            End If
            Cls.Posnet = DirectCast(cbxPosnet.SelectedItem, posnet)
            If Cls.Posnet.id > 0 Then
                Cls.lstLotes = Cls.Posnet.LotesAbierto
            End If
            With cbxLote
                .DisplayMember = "nro_lote"
                .ValueMember = "id"
                .DataSource = Cls.lstLotes
            End With
            FuncUtiles.cbxAjustaAncho(cbxLote)
            ' A lot number typed in coupon-modification mode belonged to the previous posnet, so
            ' it is cleared.
            If modifCupon Then
                txtLote.Text = ""
            End If
            CargarPlanes()
            ' When adding a card payment with lots shown, the lot already used by another card
            ' payment on the same posnet is preselected. The first such payment with a lot number
            ' above 0 is used.
            If cbxFormaPago.Text.ToUpper = "TARJETA" And Not OcultarLoteCupon And Not modifCupon Then
                cbxLote.DataSource = Cls.lstLotes
                Dim pg = getLstPagosTarjeta.Find(Function(x) x.Lote_.nro_lote > 0 And x.Lote_.Posnet.id = Cls.Posnet.id)
                If pg IsNot Nothing Then
                    Cls.Lote = pg.Lote_
                    cbxLote.SelectedValue = Cls.Lote.id
                End If
            End If
        End If
    End Sub

    Private Sub cbxBanco_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxBanco.SelectedValueChanged
        ' Plans are reloaded only when a card is selected, because CargarPlanes binds the chosen
        ' bank into each plan.
        If cbxTarjeta.SelectedValue > 0 Then CargarPlanes()
    End Sub

    ''' <summary>
    ''' The instalment count follows the plan and cannot be edited. The label shows the surcharge
    ''' rate, the per-instalment amount and the total, and Math.Round with AwayFromZero turns 10.125
    ''' into 10.13.
    ''' </summary>
    Private Sub cbxPlan_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxPlan.SelectedIndexChanged
        NUDCuotas.Enabled = False
        If cbxPlan.SelectedItem IsNot Nothing Then
            Dim plan As tarjeta_cobro = CType(cbxPlan.SelectedItem, tarjeta_cobro)
            NUDCuotas.Value = plan.cuota
            lblRecargo.Text = ""
            Dim cuotas_sin_interes As Boolean = False
            If plan.v_mejor_promocion.id > 0 AndAlso plan.v_mejor_promocion.vAdicSinInteres Then
                cuotas_sin_interes = True

            End If
            If modifCupon Then
                ' In coupon-modification mode the stored surcharge and the payment total are shown
                ' instead of being recomputed from the plan.
                lblRecargo.Text = "(" & Cls.Pago.recargo & "%) " & vbNewLine & "Total: " & Math.Round(Cls.Pago.v_total, 2, MidpointRounding.AwayFromZero)
                lblRecargo.TextAlign = ContentAlignment.MiddleCenter
                lblRecargo.Font = New Font(lblRecargo.Font, FontStyle.Bold)
            Else
                If IsNumeric(txtImporte.Text) Then
                    ' This covers a new payment with interest added while payments are being
                    ' modified, the case in which TomarPagoTarjeta may zero the surcharge.
                    If Not cuotas_sin_interes AndAlso SeEstaModificandoPagos AndAlso PagoActual.id = 0 Then
                        lblRecargo.Text = "Atención: Cuando se modifica un Pago, los recargos/intereses NO se agregarán."
                        lblRecargo.ForeColor = Color.Red
                    Else
                        ' An interest-free plan shows 0%, and the amounts are computed with the
                        ' surcharge flag off.
                        lblRecargo.Text = "(" & IIf(cuotas_sin_interes, 0, plan.recargo) & "%) " & plan.cuota & " cuotas de $" & Math.Round(plan.vImporteCuota(txtImporte.Text, Not cuotas_sin_interes), 2, MidpointRounding.AwayFromZero) & vbNewLine &
                                        "Total: " & Math.Round(plan.vImporteTotal(txtImporte.Text, Not cuotas_sin_interes), 2, MidpointRounding.AwayFromZero)
                        lblRecargo.ForeColor = Color.Black
                    End If

                    lblRecargo.TextAlign = ContentAlignment.MiddleCenter
                    lblRecargo.Font = New Font(lblRecargo.Font, FontStyle.Bold)
                End If
            End If
        End If
    End Sub

    Private Sub txtCupon_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCupon.TextChanged
        ' Only a positive numeric coupon clears errors. A "repetido" error is removed only if
        ' CuponInvalido now passes, while any other error is removed outright.
        If IsNumeric(txtCupon.Text) AndAlso txtCupon.Text > 0 Then
            If erpError.GetError(txtCupon).Contains("repetido") Then
                If Not CuponInvalido() Then erpError.SetError(txtCupon, Nothing)
            Else
                If erpError.GetError(txtCupon) <> "" Then erpError.SetError(txtCupon, Nothing)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Recomputes each active plan of the card for the current bank and posnet, then rebinds the
    ''' plan list. The plan that was selected is kept if it is still listed.
    ''' </summary>
    Private Sub CargarPlanes()
        If cbxTarjeta.SelectedItem Is Nothing Then Exit Sub
        Dim Plan_id As Integer = 0
        If cbxPlan.SelectedValue IsNot Nothing Then
            Plan_id = CInt(cbxPlan.SelectedValue)
        End If
        For Each tc As tarjeta_cobro In CType(cbxTarjeta.SelectedItem, tarjeta).lst_TarjetaCobro
            If tc.activo Then
                tc.v_tarjeta_banco = CType(cbxBanco.SelectedItem, tarjeta_banco)
                ' The card's commerce entry linked to the current posnet is used only when exactly
                ' one matches. Zero or several matches leave it as Nothing before the best
                ' promotion is computed.
                Dim lst As List(Of tarjeta_comercio) = ClsEnumerados.Instancia.lst_tarjeta_comercio.FindAll(Function(x) x.tarjeta_id = CType(cbxTarjeta.SelectedItem, tarjeta).id And
                                                                      x.lst_TarjetacomercioPosnet.Find(Function(y) y.posnet_id = Cls.Posnet.id) IsNot Nothing)
                If lst IsNot Nothing AndAlso lst.Count = 1 Then
                    tc.v_tarjeta_comercio = lst.First
                Else
                    tc.v_tarjeta_comercio = Nothing
                End If
                tc.CargarMejorPromocion()
            End If
        Next
        With cbxPlan
            .DisplayMember = "v_plan_promocion"
            .ValueMember = "id"
            ' Only active plans are listed, sorted by instalment count.
            .DataSource = CType(cbxTarjeta.SelectedItem, tarjeta).lst_TarjetaCobro.Where(Function(tc) tc.activo).OrderBy(Function(tc) tc.cuota).ToList
            FuncUtiles.cbxAjustaAncho(cbxPlan)
            If Plan_id <> 0 AndAlso CType(.DataSource, List(Of tarjeta_cobro)).Exists(Function(x) x.id = Plan_id) Then .SelectedValue = Plan_id

        End With
    End Sub

    Private Sub cbxPosnet_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbxPosnet.Validating
        erpError.SetError(sender, Nothing)
        ' This check applies only while the posnet combo is visible and fails only when nothing is
        ' selected.
        If cbxPosnet.Visible = True Then
            If cbxPosnet.SelectedItem Is Nothing Then
                erpError.SetError(sender, "Indique el posnet")
                e.Cancel = True
            Else

            End If
        End If
    End Sub
    Private Sub btoNuevoLote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btoNuevoLote.Click
        ' The lot dialog is opened for the current posnet, and on OK it returns the new lot
        ' through its Tag.
        Dim f As Form = New modTarjeta.FrmLote(ClsVariablesSesion.Instancia, Cls.Posnet)
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim nuevoLote As lote = CType(f.Tag, lote)
            ' Changing the posnet fires its SelectedIndexChanged, which reloads its open lots (the
            ' new one among them) and may pick another lot, as rebinding cbxLote does. The new
            ' lot is added when missing and picked only after both.
            If nuevoLote.posnet_id <> Cls.Posnet.id Then cbxPosnet.SelectedValue = nuevoLote.posnet_id
            ' The lot is added only when missing, so a lot already loaded by the posnet change is
            ' not listed twice.
            If Not Cls.lstLotes.Exists(Function(l) l.id = nuevoLote.id) Then Cls.lstLotes.Add(nuevoLote)
            With cbxLote
                ' Clearing DataSource before assigning the same list again makes the combo rebuild
                ' its items, including the added lot.
                .DataSource = Nothing
                .DisplayMember = "nro_lote"
                .ValueMember = "id"
                .DataSource = Cls.lstLotes
            End With
            cbxLote.SelectedValue = nuevoLote.id
            Cls.Lote = nuevoLote
            ' The lot number is mirrored into txtLote, which coupon-modification mode reads.
            txtLote.Text = Cls.Lote.nro_lote
            Cls.Posnet.lst_Lote.Add(Cls.Lote)
        End If
        ' A form shown with ShowDialog is not disposed on close, so it is disposed here.
        f.Dispose()
    End Sub

    Private Sub cbxPlan_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbxPlan.Validating
        If sender.visible Then
            ' A plan value above 0 is required while the combo is visible.
            If cbxPlan.SelectedValue > 0 Then
                erpError.SetError(cbxPlan, Nothing)
            Else
                erpError.SetError(cbxPlan, "Indique el plan")
                e.Cancel = True
            End If
        End If
    End Sub
    Private Sub txtLote_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtLote.Validating
        If sender.visible Then
            ' An empty lot number or "0" is rejected. Any other number must exist on the current
            ' posnet.
            If txtLote.TextLength = 0 Or txtLote.Text = "0" Then
                erpError.SetError(txtLote, "Indique el nro de lote")
                e.Cancel = True
            Else
                If Cls.Posnet.ExisteNroLote(CInt(txtLote.Text)) Then
                    erpError.SetError(txtLote, Nothing)
                Else
                    erpError.SetError(txtLote, "El lote indicado no existe.")
                    e.Cancel = True
                End If
            End If
        End If
    End Sub
    Private Sub cbxBanco_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbxBanco.Validating
        erpError.SetError(cbxBanco, Nothing)
        ' A bank is required only when the selected card has banks, and a selected value of 0 is
        ' rejected.
        If cbxBanco.Visible = True AndAlso cbxTarjeta.SelectedItem IsNot Nothing Then
            If CType(cbxTarjeta.SelectedItem, tarjeta).lst_TarjetaBanco.Count > 0 Then
                If cbxBanco.Visible AndAlso cbxBanco.SelectedValue = 0 Then
                    erpError.SetError(cbxBanco, "Indique el banco")
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Enables and initialises the current-account section, shows its tab and panel, and focuses
    ''' the voucher box before loading the account data.
    ''' </summary>
    Private Sub MostrarSeccionCtaCte()
        gbxCtaCte.Enabled = True
        btnAgregarPago.Enabled = True
        InicializarcontrolesCtaCte()
        ControlarCtaCte()
        spcAbajo.Panel1Collapsed = False
        tbcPagos.SelectedTab = tbpCtaCte
        AcomodarBotones(spcCtaCte.Panel2, lblLeyendaCC)
        txtComprobanteCtaCte.Select()
        CargarCtaCte()
    End Sub

End Class
