' Holds the working state of a payment or collection screen: the payment, card, batch, terminal,
' invoice, client, supplier and cash-note entities it edits, plus cached catalog lists. Helpers
' read and write that state through getConn and gettrn, and several of them depend on it. For
' example, getSaldoAnticipo uses Cliente, PlanesFinanciacion checks against Factura lines, and the
' note helpers filter by Moneda. Option Compare Text makes every string comparison written with =
' or <> in this class case-insensitive, including the "NOTA DE CREDITO" and "D" checks.
Option Compare Text
Imports modEntities
Imports modEntities.ClsMain
Imports modEntities.ClsEnumerados
Imports MySql.Data.MySqlClient
''' <summary>
''' Inherits ClsMain, and every database call here uses its getConn, plus gettrn for writes. Callers
''' are expected to fill Cliente, Factura and Moneda before calling the helpers that depend on them.
''' </summary>
Public Class ClsPago
    Inherits ClsMain
    ''' <summary>
    ''' Backing fields for the properties below. Every getter except LstPlanesFinanciacion's creates
    ''' an empty instance or list on first read, so those properties do not return Nothing unless a
    ''' caller assigns Nothing.
    ''' </summary>
    Private _Pago As pago
    Private _PagoTarjeta As pago_tarjeta
    Private _lote As lote
    Private _posnet As posnet
    Private _FormaPago As forma_pago
    Private _proveedor As proveedor
    ''' <summary>
    ''' Separate instance from _proveedor, so a supplier payment can keep the paying supplier and
    ''' the destination supplier apart.
    ''' </summary>
    Private _proveedor_destinatario As proveedor
    Private _Cliente As cliente
    Private _Factura As factura
    Private _Recibo As recibo
    Private _TarjetaLiquidacion As tarjeta_liquidacion
    Private _lstLotes As List(Of lote)
    Private _lstFormaPago As List(Of forma_pago)
    Private _lstPagos As List(Of pago)
    Private _PagoProv As pago_prov
    Private _TransferenciaLinea As transferencia_linea
    Private _Billete As billete
    Private _Moneda As moneda
    Private _lstBillete As List(Of billete)
    Private _lstBilletesDisponibles As List(Of billete)
    Private _lstPlanesFinanciacion As List(Of planes_financiacion)
    Private _lstPlanFinEmpresa As List(Of planes_financiacion)
    Public Property Proveedor As proveedor
        Get
            If _proveedor Is Nothing Then _proveedor = New proveedor
            Return _proveedor
        End Get
        Set(ByVal value As proveedor)
            _proveedor = value
        End Set
    End Property
    Public Property ProveedorDestinatario As proveedor
        Get
            If _proveedor_destinatario Is Nothing Then _proveedor_destinatario = New proveedor
            Return _proveedor_destinatario
        End Get
        Set(ByVal value As proveedor)
            _proveedor_destinatario = value
        End Set
    End Property
    Public Property FormaPago As forma_pago
        Get
            If _FormaPago Is Nothing Then _FormaPago = New forma_pago
            Return _FormaPago
        End Get
        Set(value As forma_pago)
            _FormaPago = value
        End Set
    End Property
    Public Property Pago As pago
        Get
            If _Pago Is Nothing Then _Pago = New pago
            Return _Pago
        End Get
        Set(value As pago)
            _Pago = value
        End Set
    End Property
    Public Property Lote As lote
        Get
            If _lote Is Nothing Then _lote = New lote
            Return _lote
        End Get
        Set(value As lote)
            _lote = value
        End Set
    End Property
    Public Property Posnet As posnet
        Get
            If _posnet Is Nothing Then _posnet = New posnet
            Return _posnet
        End Get
        Set(value As posnet)
            _posnet = value
        End Set
    End Property
    Public Property Cliente As cliente
        Get
            If _Cliente Is Nothing Then _Cliente = New cliente
            Return _Cliente
        End Get
        Set(value As cliente)
            _Cliente = value
        End Set
    End Property
    Public Property Factura As factura
        Get
            If _Factura Is Nothing Then _Factura = New factura
            Return _Factura
        End Get
        Set(value As factura)
            _Factura = value
        End Set
    End Property
    Public Property Recibo As recibo
        Get
            If _Recibo Is Nothing Then _Recibo = New recibo
            Return _Recibo
        End Get
        Set(value As recibo)
            _Recibo = value
        End Set
    End Property
    Public Property TarjetaLiquidacion As tarjeta_liquidacion
        Get
            If _TarjetaLiquidacion Is Nothing Then _TarjetaLiquidacion = New tarjeta_liquidacion
            Return _TarjetaLiquidacion
        End Get
        Set(value As tarjeta_liquidacion)
            _TarjetaLiquidacion = value
        End Set
    End Property
    Public Property lstLotes As List(Of lote)
        Get
            If _lstLotes Is Nothing Then _lstLotes = New List(Of lote)
            Return _lstLotes
        End Get
        Set(value As List(Of lote))
            _lstLotes = value
        End Set
    End Property
    Public Property lstFormaPago As List(Of forma_pago)
        Get
            If _lstFormaPago Is Nothing Then
                _lstFormaPago = New List(Of forma_pago)
                ' On first read the list becomes a copy of the Formas_Pago catalog ordered by
                ' orden, and the copy is then cached. Later catalog changes are not seen unless
                ' the property is assigned again.
                _lstFormaPago = ClsEnumerados.Instancia.Formas_Pago.OrderBy(Function(f) f.orden).ToList
            End If
            Return _lstFormaPago
        End Get
        Set(value As List(Of forma_pago))
            _lstFormaPago = value
        End Set
    End Property
    Public ReadOnly Property lstFormaPagoProv As List(Of forma_pago)
        Get
            ' Not cached: each read builds a new list from the catalog with the forms whose
            ' aplicable text contains "PROVEEDOR". Items added to it are lost on the next read.
            lstFormaPagoProv = ClsEnumerados.Instancia.Formas_Pago.Where(Function(f) f.aplicable.Contains("PROVEEDOR")).ToList
        End Get
    End Property
    Public Property lstPagos As List(Of pago)
        Get
            If _lstPagos Is Nothing Then _lstPagos = New List(Of pago)
            Return _lstPagos
        End Get
        Set(value As List(Of pago))
            _lstPagos = value
        End Set
    End Property
    ''' <summary>
    ''' Looks up the card coupon by batch and coupon number and returns the payment attached to it,
    ''' so the caller can detect a coupon already used in that batch.
    ''' </summary>
    Public Function CuponRepetido(ByVal loteId As Integer, ByVal cupon As Integer) As pago
        Dim pt As New pago_tarjeta()
        pt.FillByCupon(loteId, cupon, getConn)
        Return pt.Pago
    End Function
    ''' <summary>
    ''' An id of 0 means a new row: Insert returns the id, which is stored on the entity, and the
    ''' entity is appended to lstFormaPago. A positive id means an existing row: EstadoFila "D"
    ''' deletes it and drops it from the list, and any other state updates it. A negative id does
    ''' nothing.
    ''' </summary>
    Public Sub PersistirFormaPago()
        With FormaPago
            If .id = 0 Then
                .id = .Insert(getConn, gettrn)
                lstFormaPago.Add(FormaPago)
            ElseIf .id > 0 Then
                Select Case .EstadoFila
                    Case "D"
                        .Delete(getConn, gettrn)
                        lstFormaPago.Remove(FormaPago)
                    Case Else
                        .Update(getConn, gettrn)
                End Select
            End If
        End With
    End Sub
    Public Function getSaldoAnticipo(cuenta As cuenta) As Decimal
        ' The ledger balance for the account and Cliente is multiplied by -1, so a ledger result
        ' of -150 is returned as 150.
        Return libro_diario.getSaldoAFecha(getConn, cuenta.id, Nothing, True, Cliente.id, Nothing, Nothing, Nothing) * -1
    End Function
    Public Function getSaldoAnticipo(cuenta As cuenta, conciliado As Boolean?) As Decimal
        Dim crossConcilado As Boolean?
        ' The parameter is read with a default of "0". Only the value 1 turns on the
        ' cross-reconciliation behaviour below.
        Dim cfgPruebaCreditoAFavorConciliado As String = parametro.GetValor("CONVIERTE CREDITO A FAVOR PRUEBA", "0",
                "1 = Permite utilizar credito a favor no conciliado para saldar conciliado")
        If cfgPruebaCreditoAFavorConciliado = 1 Then
            ' When the setting is 1, a request for True (reconciled) becomes Nothing, and False or
            ' Nothing pass through unchanged. A reconciled request is therefore no longer filtered
            ' to reconciled credit.
            crossConcilado = If(conciliado, Nothing, conciliado)
        Else
            crossConcilado = conciliado
        End If
        ' Unlike the one-argument overload, this query passes False, the reconciliation filter and
        ' the ids of all branches in the current group. The result is negated the same way.
        Return libro_diario.getSaldoAFecha(getConn, cuenta.id, Nothing, False, Cliente.id, crossConcilado, ClsEnumerados.Instancia.lstSucursalesEnMiGrupo.Select(Function(x) x.id).ToList, Nothing) * -1
    End Function
    Public Function ChequeRepetido(ByVal NroCheque As String, ByVal ClienteID As Integer) As Boolean
        ' Passes 0 as BancoID, so the match is by number and client only, as far as FillListByNro
        ' treats 0 as "any".
        Return ChequeRepetido(NroCheque, ClienteID, 0)
    End Function
    Public Function ChequeRepetido(ByVal NroCheque As String, ByVal ClienteID As Integer, ByVal BancoID As Integer) As Boolean
        Dim lst As New List(Of cheque)
        ' Only third-party ("TERCERO") cheques with this number, client and bank are searched.
        lst = cheque.FillListByNro(NroCheque, ClienteID, "TERCERO", Nothing, 0, BancoID)
        Dim msg As String = "Se encontraron coincidencias: "
        ' When there are matches, one message box lists each of them, with the amount formatted as
        ' currency in the current culture, and True is returned. With no matches it returns False
        ' and shows nothing. Callers should not use this in non-interactive code.
        If lst.Count > 0 Then
            For Each ch As cheque In lst
                msg &= "Cheque Nro: " & ch.nro_cheque & " Emision: " & ch.fecha_emision & " Vencimiento: " & ch.vencimiento & " Importe: " & String.Format("{0:c}", ch.importe) & vbNewLine
            Next
            Call MessageBox.Show(msg, "Atencion", MessageBoxButtons.OK)
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Makes the stored sign follow the document type. For a credit note the amount ends up
    ''' negative, or positive when it is change (vuelto); for any other type it ends up positive, or
    ''' negative when it is change. For example, a non-credit-note invoice with importe -100 and
    ''' vuelto False gives True Xor False, so it flips to 100. The same invoice with importe 100 and
    ''' vuelto True flips to -100. A zero amount stays 0.
    ''' </summary>
    Public Sub AdecuarImportePagoATipoFactura(ByRef p As pago)
        'adecuo signos dependiendo del tipo de factura y tipo de cobro
        If Not String.IsNullOrWhiteSpace(Factura.tipo_factura) Then
            With Factura
                ' And binds tighter than Or, so the two halves are the credit-note test and the
                ' non-credit-note test.
                If (.tipo_factura = "NOTA DE CREDITO" And (p.importe > 0 Xor p.vuelto)) _
                        Or .tipo_factura <> "NOTA DE CREDITO" And (p.importe < 0 Xor p.vuelto) Then
                    p.importe *= -1
                End If
            End With
        Else
            ' With no invoice type, the non-credit-note rule applies.
            If p.importe < 0 Xor p.vuelto Then
                p.importe *= -1
            End If
        End If
    End Sub
    Public Shared Sub GuardarUltimoPosnet(ByVal posnetId As Integer)
        ' Stores the terminal id in the application settings and saves it right away, so it
        ' persists beyond the current session.
        My.Settings.idPosnet = posnetId
        My.Settings.Save()
    End Sub
    Public Property PagoProv As pago_prov
        Get
            If _PagoProv Is Nothing Then _PagoProv = New pago_prov
            Return _PagoProv
        End Get
        Set(ByVal value As pago_prov)
            _PagoProv = value
        End Set
    End Property
    Public Property TransferenciaLinea As transferencia_linea
        Get
            If _TransferenciaLinea Is Nothing Then _TransferenciaLinea = New transferencia_linea
            Return _TransferenciaLinea
        End Get
        Set(value As transferencia_linea)
            _TransferenciaLinea = value
        End Set
    End Property
    Public Property Billete As billete
        Get
            If _Billete Is Nothing Then _Billete = New billete
            Return _Billete
        End Get
        Set(value As billete)
            _Billete = value
        End Set
    End Property
    Public Property lstBillete As List(Of billete)
        Get
            If _lstBillete Is Nothing Then _lstBillete = New List(Of billete)
            Return _lstBillete
        End Get
        Set(value As List(Of billete))
            _lstBillete = value
        End Set
    End Property
    ''' <summary>
    ''' La moneda siempre va a ser pesos
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Moneda As moneda
        Get
            If _Moneda Is Nothing Then _Moneda = New moneda
            Return _Moneda
        End Get
        Set(value As moneda)
            _Moneda = value
        End Set
    End Property
    ''' <summary>
    ''' Trae los billetes para sugerirle al usuario cuales puede ingresar
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property lstBilletesPosibles As List(Of billete)
        Get
            If _lstBilletesDisponibles Is Nothing Then _lstBilletesDisponibles = New List(Of billete)
            Return _lstBilletesDisponibles
        End Get
        Set(value As List(Of billete))
            _lstBilletesDisponibles = value
        End Set
    End Property
    Public Function BilletesPosibles(ByVal denominacion As Integer, ByVal nroSerie As String) As AutoCompleteStringCollection
        Dim ac As New AutoCompleteStringCollection
        ' Replaces lstBilletesPosibles with the notes available for the current Moneda,
        ' denomination and serial filter. It returns their serial numbers as autocomplete entries,
        ' so the list and the suggestions always match.
        lstBilletesPosibles = billete.FillListDisponibles(getConn, Moneda.id, denominacion, nroSerie)
        For Each g As billete In lstBilletesPosibles
            ac.Add(g.nro_serie)
        Next
        Return ac
    End Function
    Public Function DenominacionesPosibles() As AutoCompleteStringCollection
        Dim ac As New AutoCompleteStringCollection
        Dim lst As New List(Of billete)
        ' Each denomination is added to the autocomplete collection as text.
        lst = billete.FillListDenominaciones(getConn, Moneda.id)
        For Each g As billete In lst
            ac.Add(g.denominacion)
        Next
        Return ac
    End Function
    Public Property LstPlanesFinanciacion As List(Of planes_financiacion)
        Get
            ' Unlike the other properties there is no lazy creation, so this returns Nothing until
            ' it is assigned.
            Return _lstPlanesFinanciacion
        End Get
        Set(value As List(Of planes_financiacion))
            _lstPlanesFinanciacion = value
        End Set
    End Property
    Public Property lstPlanFinEmpresa As List(Of planes_financiacion)
        Get
            If _lstPlanFinEmpresa Is Nothing Then
                _lstPlanFinEmpresa = New List(Of planes_financiacion)
                ' Cached on first read with the plans of the session's company. Changing the
                ' session company later does not refresh it.
                _lstPlanFinEmpresa = ClsEnumerados.Instancia.lst_PlanesFinanciacion.
                                         Where(Function(p) p.empresa_id = ClsVariablesSesion.Instancia.Empresa.id).ToList
            End If
            Return _lstPlanFinEmpresa
        End Get
        Set(value As List(Of planes_financiacion))
            _lstPlanFinEmpresa = value
        End Set
    End Property
    ''' <summary>
    ''' Expands plans into one entry per installment count, from 1 up to the largest plan cuota.
    ''' Each count uses the plans with the smallest cuota that is greater than or equal to it. For
    ''' example, plans of 3 installments at 10% and 6 at 20% give counts 1–3 with the 10% plan and
    ''' counts 4–6 with the 20% plan, six entries in all. Plans that share that smallest cuota each
    ''' yield an entry. With no company plans the result is empty.
    ''' </summary>
    Public Function PlanesFinanciacion(ByVal Importe As Decimal, ByVal formaPago As forma_pago) As List(Of planes_financiacion)
        Dim lstRet As New List(Of planes_financiacion)
        ' A missing form of payment becomes a new one, whose id is then matched against the plans
        ' and normally selects the default plans.
        If formaPago Is Nothing Then formaPago = New forma_pago
        Dim i As Integer
        Dim lst As List(Of planes_financiacion)
        If lstPlanFinEmpresa.Count > 0 Then
            'obtengo planes para la forma de pago
            lst = lstPlanFinEmpresa.FindAll(Function(x) x.forma_pago_id = formaPago.id)
            'si no tengo planes para forma_pago especifico, traigo los que estan x default
            If lst Is Nothing OrElse lst.Count = 0 Then
                lst = New List(Of planes_financiacion)
                lst = lstPlanFinEmpresa.FindAll(Function(x) x.forma_pago_id = 0)
            End If
            If Not lst Is Nothing AndAlso lst.Count > 0 Then
                ' Read once per call and reused for every generated entry.
                Dim busca_combinaciones As Boolean = forma_pago_combinacion.ControlarCombinaciones
                i = lst.Max(Function(p) p.cuota)
                For nroCuota As Int16 = 1 To i
                    ' Groups the qualifying plans by cuota in ascending order. The first group is
                    ' the smallest cuota that covers nroCuota, and it always exists because
                    ' nroCuota never exceeds the maximum.
                    Dim lst2 = From pl In lst Where nroCuota <= pl.cuota
                               Group pl By pl.cuota
                               Into Group
                               Order By cuota
                               Select Group.ToList
                    For Each p In lst2.First
                        Dim planfinanciacion As New planes_financiacion
                        planfinanciacion.id = p.id
                        planfinanciacion.total2Calculo = Importe
                        planfinanciacion.cuota = nroCuota
                        planfinanciacion.interes = p.interes
                        planfinanciacion.dias_vencimiento = p.dias_vencimiento
                        planfinanciacion.adicionales = p.adicionales
                        lstRet.Add(planfinanciacion)
                        If busca_combinaciones Then
                            Dim lstPagos As New List(Of pago)
                            ' Changes the tipo of the caller's forma_pago object when its id is 0.
                            If formaPago.id = 0 Then formaPago.tipo = "CTA CTE"
                            Dim pcc As New pago_ctacte With {.cuotas = planfinanciacion.cuota}
                            ' Builds one hypothetical payment with this installment count and
                            ' checks whether it can be combined with the invoice lines. The error
                            ' text in cadErr is discarded, and only the flag is kept on the entry.
                            lstPagos.Add(New pago With {.forma_pago_id = formaPago.id, .Forma_pago = formaPago, .PagoCtaCte = pcc})
                            Dim cadErr As String = ""
                            planfinanciacion.npCombinable = forma_pago_combinacion.TienePagosCombinables(Factura.lst_FacturaLinea, lstPagos, cadErr)
                        End If
                    Next
                Next
            End If
        End If
        Return lstRet
    End Function
    Public Shared Function ArmarListaMeses() As List(Of String)
        Dim lstFechas As New List(Of String)
        Dim DTFormatInfo As System.Globalization.DateTimeFormatInfo = System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat
        ' This difference is 5, so the loop yields six entries: the current month and the next
        ' five, each as the upper-case month name of the current culture followed by the year.
        Dim cantMeses As Integer = DateDiff(DateInterval.Month, FechaHoy, FechaHoy.AddMonths(5))
        For i As Integer = 0 To cantMeses
            lstFechas.Add(DTFormatInfo.GetMonthName(FechaHoy.AddMonths(i).Month.ToString).ToUpper & " " & FechaHoy.AddMonths(i).Year.ToString)
        Next
        Return lstFechas
    End Function
    ''' <summary>
    ''' Expects the selected value in the "MONTH YEAR" form built by ArmarListaMeses. The first
    ''' token is the month and the last token is the year.
    ''' </summary>
    Public Function SeleccionarFecha(ByVal cbxFecha As ComboBox) As Date
        Dim cont As Boolean = True
        Dim EntreAño, entreMes, dia As String
        Dim f As Date
        Dim arrFechas As String() = cbxFecha.SelectedValue.ToString.Split(" ")
        For Each i As String In arrFechas
            If cont Then
                entreMes = i
                cont = False
            Else
                EntreAño = i
            End If
        Next
        dia = CStr(Date.Today.Day)
        f = Nothing
        Try
            ' Today's day only matters for whether the parse succeeds. If it fails, for example
            ' for a day that the chosen month does not have, day 1 is used instead. If that also
            ' fails, the exception reaches the caller.
            f = Date.Parse(dia & entreMes & EntreAño)
        Catch ex As Exception
            f = Date.Parse(1 & entreMes & EntreAño)
            f = DateSerial(f.Year, f.Month + 1, 0)
        End Try
        ' Day 0 of the following month is the last day of the parsed month, and a month of 13
        ' rolls into the next year. Either path therefore returns the month's last day.
        Return DateSerial(f.Year, f.Month + 1, 0)
    End Function

    ''' <summary>True when the agreement works in this branch (adicional "sucursales"; none listed: every branch).</summary>
    Public Shared Function EstaEnSucursal(c As convenio) As Boolean
        ' The additional value is read as a list of integers and compared with the id of the
        ' session's current branch.
        Dim ids = CType(c.getAdicional("sucursales", GetType(List(Of Integer))), List(Of Integer))
        Return ids Is Nothing OrElse ids.Count = 0 OrElse ids.Contains(ClsVariablesSesion.Instancia.Sucursal.id)
    End Function

End Class
