' Builds the payment-entry part of the form for the invoice or receipt held in Cls.
' InicializarControles filters the payment methods offered and hides tabs that no remaining method
' needs, while VerificarFormasPago puts back a method and its tab when an existing payment uses
' it. TomarPago copies the controls into Cls.Pago, and MostrarPago loads Cls.Pago back into them.
' RefrescarGrilla, PrecargarImporte and TotalCubierto all compare the payments in Cls.lstPagos
' against importeMax. Option Compare Text makes string "=" and Select Case comparisons in this
' file case-insensitive.
Option Compare Text

Imports modEntities
Imports modEntities.ClsEnumerados
Imports modEntities.cfg_Configuracion
Imports modEntities.ClsVariablesSesion
Imports modEstilos
Imports modFunciones.FuncFechas
Imports modFunciones.FuncTexto
Imports modFunciones.FuncUtiles
Partial Public Class FrmPagos
    Inherits System.Windows.Forms.Form

#Region "FUNC"

    ''' <summary>
    ''' The filters run in order: branch and applicability, client category, accepted methods,
    ''' voucher, reconciliation, the single Cta Cte rule, then lstSoloFPId. Tabs are removed based
    ''' on the list at that point, and the combo is bound only at the end.
    ''' </summary>
    Private Sub InicializarControles()
        With Me.cbxFormaPago
            .DisplayMember = "nombre"
            .ValueMember = "id"
            Dim lstFP As New List(Of forma_pago)
            ' Keeps methods enabled for the session branch whose aplicable text contains
            ' "cliente", sorted by orden.
            lstFP = ClsEnumerados.Instancia.Formas_Pago.Where(Function(f) f.lst_forma_pago_sucursal.Exists(Function(x) x.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id) And f.aplicable.ToLower.Contains("cliente")).OrderBy(Function(f) f.orden).ToList
            'Hay casos en que, por ejemplo a una fabrica se le vende los productos con uno pagos que siempre son en cheques,
            'Se piden fotos aparte con los dias a los que tiene que entregar
            If Cls.Cliente IsNot Nothing And Cls.Cliente.lst_ClienteClienteCat.Count _
                AndAlso Cls.Cliente.vLstFormasPagoCategoria(True).Count > 0 Then
                ' The category list replaces the branch-filtered list entirely instead of
                ' narrowing it.
                lstFP = Cls.Cliente.vLstFormasPagoCategoria(True)
            End If
            ' Only applies to a saved client (id > 0), and only when the "CLIENTE.OPERA CON"
            ' characteristic is active.
            If Cls.Cliente.id > 0 AndAlso ClsEnumerados.Instancia.lstCaracteristicaActivas.Exists(Function(x) x.tipo = "CLIENTE.OPERA CON") Then
                lstFP = lstFP.FindAll(AddressOf Cls.Cliente.EsFormaPagoAceptada)
            End If

            If ComprobanteFormaPago.Trim.Length > 0 Then
                lstFP = lstFP.FindAll(Function(x) x.hasAdicional("comprobante", ComprobanteFormaPago))
            End If

            ' With Conciliado = True, methods marked "SI" or "AMBOS" stay. With False, "NO" or
            ' "AMBOS" stay. With no value, nothing is filtered.
            If Conciliado.HasValue Then
                lstFP = lstFP.FindAll(Function(x) (x.operacion_conciliada = "SI" And Conciliado.Value) _
                                                  OrElse (x.operacion_conciliada.ToUpper = "AMBOS") _
                                                  OrElse (x.operacion_conciliada = "NO" And Not Conciliado.Value))
            End If

            Dim vSePuedeVolverACargarCtaCte As Boolean = True

            ' The parameter defaults to "0", which allows only one Cta Cte payment. Deleted rows
            ' (EstadoFila "D") and the payment being edited don't count, so editing the only Cta
            ' Cte payment still offers Cta Cte.
            If Not CBool(parametro.GetValor("PERMITIR VARIOS PAGOS CTA CTE", "0", "1=Permite cargar varios pagos de tipo Cta Cte en factura de cliente. 0=Permite un solo pago Cta Cte.")) AndAlso Cls.lstPagos.Exists(Function(x) x.Forma_pago.tipo = "CTA CTE" _
                                And x.EstadoFila <> "D" _
                                And x IsNot Cls.Pago) Then
                vSePuedeVolverACargarCtaCte = False
            End If


            If Not vSePuedeVolverACargarCtaCte Then
                lstFP.RemoveAll(Function(x) x.tipo = "CTA CTE")
            End If

            Dim lstTabVisibles As List(Of Object)
            ' If exactly one allowed method remains and its tipo matches a tab's Tag, the left
            ' panel collapses so only that tab's fields show.
            If lstSoloFPId.Count > 0 Then
                lstFP = lstFP.Where(Function(x) lstSoloFPId.Contains(x.id)).ToList
                lstTabVisibles = (From tbp As TabPage In Me.tbcPagos.TabPages Select tbp.Tag).ToList
                If lstFP.Count = 1 _
                    AndAlso lstTabVisibles.Contains(lstFP.First.tipo.ToUpper) Then
                    Me.spcTodo.Panel1Collapsed = True
                End If
            End If

            ' Tabs removed here are added back by VerificarFormasPago(True) when an existing
            ' payment needs them.
            If Not lstFP.Exists(Function(x) x.tipo.ToUpper = "CHEQUE TERCERO".ToUpper) _
                AndAlso Not lstFP.Exists(Function(x) x.tipo.ToUpper = "E-CHEQ CHEQUE TERCERO".ToUpper) Then
                Me.tbcPagos.TabPages.Remove(tbpCheques)
            End If
            If Not lstFP.Exists(Function(x) x.tipo.ToUpper = "TARJETA".ToUpper) Then
                Me.tbcPagos.TabPages.Remove(tbpTarjeta)
            End If
            If Not lstFP.Exists(Function(x) x.tipo.ToUpper = "CTA CTE".ToUpper) Then
                Me.tbcPagos.TabPages.Remove(tbpCtaCte)
            End If

            If Cls.Cliente.ID <> 0 AndAlso Cls.Cliente.ID = Param_ID_CLIENTE_CONSUMIDOR_FINAL Then
                lstFP = lstFP.FindAll(Function(x) x.vExcluirConsumidorFinal = False)
            End If

            .DataSource = lstFP
            Call cbxAjustaAncho(Me.cbxFormaPago)
        End With
        Call InicializarControlesTransferencia()

    End Sub


    Private Sub AdecuarEstilos()

        Call ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        dgvPago.AutoGenerateColumns = False
        dgvPlanesFinanciacion.AutoGenerateColumns = False

        Me.btnAgregarPago.Image = My.Resources.Resources.add
        Me.btnCancelarPago.Image = My.Resources.Resources.cross

        ToolTip1.SetToolTip(Me.btnAgregarPago, "Agregar pago")
        ToolTip1.SetToolTip(Me.btnCancelarPago, "Descartar cambios")

    End Sub

    Private Sub RefrescarGrilla()
        ' The position goes back to the first row: Mono fails when the old one is past the new list's end.
        bgsPagos.Position = 0
        If lstSoloFPId IsNot Nothing AndAlso lstSoloFPId.Any Then
            bgsPagos.DataSource = Cls.lstPagos.Where(Function(p) lstSoloFPId.Contains(p.forma_pago_id)).ToList
        Else
            ' Select(...).ToList hands the binding source a new list, so the grid rebinds to a
            ' snapshot of Cls.lstPagos and does not track the list itself.
            bgsPagos.DataSource = Cls.lstPagos.Select(Function(p) p).ToList
        End If
        dgvPago.DataSource = bgsPagos
        ' The total uses the same lstSoloFPId filter as the grid, so it matches the rows shown.
        Me.lblTotal.Text = String.Format("Total: {0:c}", Cls.lstPagos.Where(Function(p) lstSoloFPId.Count = 0 OrElse lstSoloFPId.Contains(p.forma_pago_id)).Select(Function(p) p.ImportePesos).Sum)

    End Sub

    ''' <summary>
    ''' Centres both buttons vertically on the reference control. For example, a button of height 30
    ''' beside a control of height 20 at Top 100 gets Top 100 - (30 - 20) / 2 = 95.
    ''' </summary>
    Private Sub AcomodarBotones(ByVal contenedor As Control, ByVal controlReferencia As Control)

        Me.btnAgregarPago.Parent = contenedor
        If Me.btnAgregarPago.Height > controlReferencia.Height Then
            Me.btnAgregarPago.Top = controlReferencia.Top - (Me.btnAgregarPago.Height - controlReferencia.Height) / 2
        Else
            Me.btnAgregarPago.Top = controlReferencia.Top + (controlReferencia.Height - Me.btnAgregarPago.Height) / 2
        End If

        Me.btnCancelarPago.Parent = contenedor
        Me.btnCancelarPago.Top = Me.btnAgregarPago.Top

    End Sub

    ''' <summary>
    ''' Requires Cls.Factura and Cls.Recibo to be set, because their ids are read. txtImporte must
    ''' hold text convertible to Decimal, or the conversion throws.
    ''' </summary>
    Private Sub TomarPago()

        Dim nPago As pago = Cls.Pago

        nPago.Factura = Cls.Factura
        nPago.factura_id = nPago.Factura.id
        nPago.Recibo = Cls.Recibo
        nPago.recibo_id = nPago.Recibo.id

        nPago.Forma_pago = Me.cbxFormaPago.SelectedItem
        nPago.forma_pago_id = nPago.Forma_pago.id
        nPago.importe = CType(Me.txtImporte.Text, Decimal)

        ' Methods of any other tipo keep only the generic fields set above.
        Select Case nPago.Forma_pago.tipo.ToUpper
            Case "CHEQUE TERCERO"
                Call TomarCheque()
            Case "E-CHEQ CHEQUE TERCERO"
                Call TomarCheque()
            Case "TARJETA"
                Call TomarPagoTarjeta()
            Case "CTA CTE"
                Call TomarPagoCtaCte()
            Case "TRANSFERENCIA", "TRANSFERENCIA A RENDIR"
                Call TomarPagoTransferencia()
        End Select

        ' Runs after the type-specific readers so the adjustment sees the complete payment.
        Call Cls.AdecuarImportePagoATipoFactura(Cls.Pago)

    End Sub

    ''' <summary>
    ''' When editing, shows the stored method and amount. For a new payment, preselects the first
    ''' allowed method and prefills the outstanding balance.
    ''' </summary>
    Private Sub MostrarPago()

        ' Captured so the code can tell whether the selection actually changed.
        Dim lastTbp As Object = Me.cbxFormaPago.SelectedValue

        With Cls.Pago
            If .forma_pago_id > 0 Then
                ' Looked up in the full catalogue, not the combo list, so a method filtered out at
                ' start-up can still be shown.
                Me.FormaPagoAux = ClsEnumerados.Instancia.Formas_Pago.Find(Function(fp) fp.id = .forma_pago_id)

                Me.VerificarFormasPago(True)
                Me.cbxFormaPago.SelectedValue = .forma_pago_id
                ' The amount goes into whichever amount box the selected method's tab made
                ' visible.
                If txtImporte.Visible Then
                    Me.txtImporte.Text = .importe
                ElseIf txtChequeImporte.Visible Then
                    Me.txtChequeImporte.Text = .importe
                End If

            Else
                If lstSoloFPId.Count > 0 Then
                    Dim lstAux = From itm As Object In cbxFormaPago.Items
                                 Where lstSoloFPId.Contains(CType(itm, forma_pago).id)
                    If lstAux IsNot Nothing AndAlso lstAux.Count > 0 Then
                        cbxFormaPago.SelectedValue = CType(lstAux.First, forma_pago).id
                    End If
                End If

                Me.PrecargarImporte()
            End If
        End With

        ' If the value did not change, SelectedIndexChanged does not fire, so the handler is
        ' called directly with Nothing arguments. The handler must therefore tolerate a null
        ' sender.
        If lastTbp = cbxFormaPago.SelectedValue Then Call cbxFormaPago_SelectedIndexChanged(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Agregar = True adds FormaPagoAux to the combo and restores the tabs it needs. False removes
    ''' it and drops tabs no longer needed. Either way, the combo is rebound to a new list copied
    ''' from the current DataSource.
    ''' </summary>
    Private Sub VerificarFormasPago(ByVal Agregar As Boolean)

        Dim lst As New List(Of forma_pago)
        lst.AddRange(cbxFormaPago.DataSource)
        If Agregar Then
            If Not lst.Exists(Function(x) x.ID = FormaPagoAux.ID) Then
                lst.Add(Me.FormaPagoAux)
                If lst.Exists(Function(x) x.tipo.ToUpper = "CHEQUE TERCERO".ToUpper _
                    OrElse x.tipo.ToUpper = "E-CHEQ CHEQUE TERCERO".ToUpper) _
                    AndAlso Not Me.tbcPagos.TabPages.Contains(Me.tbpCheques) Then
                    tbcPagos.TabPages.Add(Me.tbpCheques)
                End If
                If lst.Exists(Function(x) x.tipo.ToUpper = "TARJETA".ToUpper) _
                    AndAlso Not Me.tbcPagos.TabPages.Contains(Me.tbpTarjeta) Then
                    tbcPagos.TabPages.Add(Me.tbpTarjeta)
                End If
                If lst.Exists(Function(x) x.tipo.ToUpper = "CTA CTE".ToUpper) _
                    AndAlso Not Me.tbcPagos.TabPages.Contains(Me.tbpCtaCte) Then
                    tbcPagos.TabPages.Add(Me.tbpCtaCte)
                End If
                cbxFormaPago.DataSource = lst
            End If
        Else
            If lst.Exists(Function(x) x.ID = FormaPagoAux.ID) Then
                lst.Remove(Me.FormaPagoAux)
                If Not lst.Exists(Function(x) x.tipo.ToUpper = "CHEQUE TERCERO".ToUpper _
                        OrElse x.tipo.ToUpper = "E-CHEQ CHEQUE TERCERO") Then
                    tbcPagos.TabPages.Remove(Me.tbpCheques)
                End If
                If Not lst.Exists(Function(x) x.tipo.ToUpper = "TARJETA".ToUpper) Then
                    tbcPagos.TabPages.Remove(Me.tbpTarjeta)
                End If
                If Not lst.Exists(Function(x) x.tipo.ToUpper = "CTA CTE".ToUpper) Then
                    tbcPagos.TabPages.Remove(Me.tbpCtaCte)
                End If
                cbxFormaPago.DataSource = lst
            End If
        End If

    End Sub

    Private Sub PrecargarImporte()

        ' Outstanding balance, rounded to cents away from zero. For example, 1000 minus payments
        ' of 400.005 gives 599.995, which becomes 600.00.
        Dim aux = importeMax - Cls.lstPagos.Select(Function(x) x.ImportePesos).Sum
        aux = Math.Round(aux, 2, MidpointRounding.AwayFromZero)
        If Me.txtImporte.Visible Then
            ' For positive vouchers, an overpaid balance is shown as 0. Otherwise a negative
            ' balance is kept as it is.
            If ComprobantePositivo() Then
                Me.txtImporte.Text = CDec(IIf(aux < 0, 0, aux))
            Else
                Me.txtImporte.Text = aux
            End If
        ElseIf importeMax <> 0 Then
            Me.txtChequeImporte.Text = aux
        End If

    End Sub

    ''' <summary>
    ''' An out-of-range date shows a message and leaves the picker unchanged, instead of letting
    ''' DateTimePicker reject the value with an exception.
    ''' </summary>
    Private Sub setDateTimePicker(ByVal dtp As DateTimePicker, ByVal Valor As Date)

        If Valor > dtp.MaxDate Then
            MessageBox.Show("Atencion, esta intentando seleccionar una fecha mayor a la permitida", "Atencion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf Valor < dtp.MinDate Then
            MessageBox.Show("Atencion, esta intentando seleccionar una fecha menor a la permitida", "Atencion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            dtp.Value = Valor
        End If

    End Sub

    Private Function ComprobantePositivo() As Boolean

        ' Positive means the receipt has lines, or the invoice has lines and is of type "VENTA" or
        ' "NOTA DE DEBITO". "Or" evaluates both sides.
        Return Cls.Recibo.lst_ReciboLinea.Count > 0 _
            Or (Cls.Factura.lst_FacturaLinea.Count > 0 _
                AndAlso New String() {"VENTA", "NOTA DE DEBITO"}.Contains(Cls.Factura.tipo_factura))

    End Function

    ''' <summary>
    ''' A zero importeMax never counts as covered. A VENTA invoice with lines is covered once
    ''' payments reach or exceed the maximum. Anything else needs an exact match. In modif mode, the
    ''' payment being edited is left out. For example, with a maximum of 500, other payments of 300
    ''' and an edited payment of 200, the result is False.
    ''' </summary>
    Private Function TotalCubierto() As Boolean

        If importeMax = 0 Then Return False

        If Cls.Factura.lst_FacturaLinea.Count > 0 AndAlso Cls.Factura.tipo_factura = "VENTA" Then
            'Factura
            If modif Then
                Return Cls.lstPagos.FindAll(Function(x) x IsNot Cls.Pago).Sum(Function(x) x.vImportePeso) >= importeMax
            Else
                Return Cls.lstPagos.Sum(Function(x) x.vImportePeso) >= importeMax
            End If

        Else
            'Recibo
            If modif Then
                Return Cls.lstPagos.FindAll(Function(x) x IsNot Cls.Pago).Sum(Function(x) x.vImportePeso) = importeMax
            Else
                Return Cls.lstPagos.Sum(Function(x) x.vImportePeso) = importeMax
            End If
        End If

    End Function

#End Region

End Class
