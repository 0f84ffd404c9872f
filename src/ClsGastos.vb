' Records supplier expenses and the payments and accounting entries that go with them. The lazily
' created properties hold one expense being edited, its lines, a linked purchase order and a
' payment order. The public methods read that shared state and write through getConn and gettrn.
' PersistirGasto saves the process, the header, the lines and the payment detail, then optionally
' pays at once, and finally calls ContableGasto once per distinct currency to rebuild the journal.
' PersistirLiquidacion and ContableLiquidacion do the same for a payment order. Option Compare
' Text makes every string comparison here case-insensitive, including the EstadoFila codes "D",
' "U" and "N".
Option Compare Text

Imports System.Data
Imports System.Windows.Forms
Imports modEntities

''' <summary>
''' Only PreservarTipoGasto opens and commits a transaction itself. The other persisting methods
''' pass gettrn without committing, so the caller must open the transaction and commit or roll it
''' back.
''' </summary>
Public Class ClsGastos
    Inherits ClsMain

    Private _TipoGasto As gasto_tipo
    Private _Proveedor As proveedor
    Private _Gasto As gasto
    Private _GastoLinea As gasto_linea
    Private _Pago As pago
    Private _OrdenCompra As ordencompra
    Private _descripcionLog As String
    Private _OrdenPago As orden_pago
    Private _lstTipoGasto As List(Of gasto_tipo)
    ''' <summary>
    ''' Holds other expenses grouped into the current one. PersistirGasto points each of them at the
    ''' saved Gasto.id and deletes their journal entries.
    ''' </summary>
    Private _lstGastos As List(Of gasto)
    ''' <summary>
    ''' Its ids are handed to FillListByFilter in BuscarGastos as a list. How they filter is decided
    ''' by that query.
    ''' </summary>
    Private _lstGastosBlack As List(Of gasto)
    Private _lstGastoLinea As List(Of gasto_linea)
    Private _lstOrdenPagoLinea As List(Of orden_pago_linea)

    ''' <summary>
    ''' Like the other entity and list properties except descriptionLog, the getter builds an empty
    ''' instance on first read, or after Nothing is assigned. Callers therefore never receive
    ''' Nothing, but a mere read creates state that later persistence methods will see.
    ''' </summary>
    Public Property OrdenCompra() As ordencompra
        Get
            If IsNothing(_OrdenCompra) Then _OrdenCompra = New ordencompra()
            Return _OrdenCompra
        End Get
        Set(value As ordencompra)
            _OrdenCompra = value
        End Set
    End Property

    Public Property Pago() As pago
        Get
            If IsNothing(_Pago) Then _Pago = New pago()
            Return _Pago
        End Get
        Set(value As pago)
            _Pago = value
        End Set
    End Property

    Public Property TipoGasto() As gasto_tipo
        Get
            If IsNothing(_TipoGasto) Then _TipoGasto = New gasto_tipo
            Return _TipoGasto
        End Get
        Set(value As gasto_tipo)
            _TipoGasto = value
        End Set
    End Property

    Public Property Proveedor() As proveedor
        Get
            If IsNothing(_Proveedor) Then _Proveedor = New proveedor
            Return _Proveedor
        End Get
        Set(value As proveedor)
            _Proveedor = value
        End Set
    End Property

    Public Property Gasto() As gasto
        Get
            If IsNothing(_Gasto) Then _Gasto = New gasto
            Return _Gasto
        End Get
        Set(value As gasto)
            _Gasto = value
        End Set
    End Property

    Public Property GastoLinea() As gasto_linea
        Get
            If IsNothing(_GastoLinea) Then _GastoLinea = New gasto_linea
            Return _GastoLinea
        End Get
        Set(value As gasto_linea)
            _GastoLinea = value
        End Set
    End Property

    ''' <summary>
    ''' Not lazily filled, so it can be Nothing. PersistirGasto uses it as the modification log
    ''' text, and EliminarGasto overwrites it with its own cancellation text.
    ''' </summary>
    Public Property descripcionLog() As String
        Get
            Return _descripcionLog
        End Get
        Set(value As String)
            _descripcionLog = value
        End Set
    End Property

    Public Property OrdenPago() As orden_pago
        Get
            If IsNothing(_OrdenPago) Then _OrdenPago = New orden_pago
            Return _OrdenPago
        End Get
        Set(value As orden_pago)
            _OrdenPago = value
        End Set
    End Property

    Public Property lstOrdenPagoLinea() As List(Of orden_pago_linea)
        Get
            If IsNothing(_lstOrdenPagoLinea) Then _lstOrdenPagoLinea = New List(Of orden_pago_linea)
            Return _lstOrdenPagoLinea
        End Get
        Set(value As List(Of orden_pago_linea))
            _lstOrdenPagoLinea = value
        End Set
    End Property

    Public Property lstGastoLinea() As List(Of gasto_linea)
        Get
            If IsNothing(_lstGastoLinea) Then _lstGastoLinea = New List(Of gasto_linea)
            Return _lstGastoLinea
        End Get
        Set(value As List(Of gasto_linea))
            _lstGastoLinea = value
        End Set
    End Property

    Public Property lstTipoGasto() As List(Of gasto_tipo)
        Get
            If IsNothing(_lstTipoGasto) Then _lstTipoGasto = New List(Of gasto_tipo)
            Return _lstTipoGasto
        End Get
        Set(value As List(Of gasto_tipo))
            _lstTipoGasto = value
        End Set
    End Property

    Public Property lstGastos() As List(Of gasto)
        Get
            If IsNothing(_lstGastos) Then _lstGastos = New List(Of gasto)
            Return _lstGastos
        End Get
        Set(value As List(Of gasto))
            _lstGastos = value
        End Set
    End Property

    Public Property lstGastosBlack() As List(Of gasto)
        Get
            If IsNothing(_lstGastosBlack) Then _lstGastosBlack = New List(Of gasto)
            Return _lstGastosBlack
        End Get
        Set(value As List(Of gasto))
            _lstGastosBlack = value
        End Set
    End Property


    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Replaces the shared ClsVariablesSesion.Instancia for the whole application, not just for
    ''' this object. The base constructor is still called implicitly by the language.
    ''' </summary>
    Public Sub New(ByVal ClsVarSes As ClsVariablesSesion)
        ClsVariablesSesion.Instancia = ClsVarSes
    End Sub

    ''' <summary>
    ''' Rebuilds lstOrdenPagoLinea from scratch with unpaid purchase invoices first, then unpaid
    ''' expenses. Invoices are looked up by the supplier's entidad_id, while expenses are looked up
    ''' by its id.
    ''' </summary>
    Public Sub FillOrdenPagoLineas(P As proveedor, ByVal desde As Date, ByVal hasta As Date)
        'Factura
        lstOrdenPagoLinea.Clear()

        For Each x As factura In factura.FillListCompraNotPay(P.entidad_id, getConn)
            Dim NewLine As New orden_pago_linea

            With NewLine
                .fecha = x.fecha
                .descripcion = "FACTURA DE COMPRA"
                .factura_id = x.id
                .importe = x.v_TotalFactura
                .Factura = x
            End With

            lstOrdenPagoLinea.Add(NewLine)
        Next

        'Gastos
        For Each x As gasto In gasto.FillListByProvNoPay(P.id, getConn)
            Dim NewLine As New orden_pago_linea

            With NewLine
                .fecha = x.fecha
                .descripcion = "GASTO"
                .gasto_id = x.id
                .importe = x.total
                .Gasto = x
            End With

            lstOrdenPagoLinea.Add(NewLine)
        Next
    End Sub

    ''' <summary>
    ''' Replaces lstGastoLinea wholesale with the grouped lines for the current Gasto's supplier, so
    ''' any lines already in the list are dropped.
    ''' </summary>
    Public Function CargarGastosAgrupados()
        lstGastoLinea = gasto_linea.FillListAgrupadoBySucursal(Gasto.proveedor_id, 1000, getConn)
    End Function

    Public Sub BuscarGastos(ByVal desde As Date, ByVal hasta As Date, Optional ByVal soloGastosX As Boolean = False, Optional NoPagados As Boolean? = Nothing)

        ' The result replaces lstGastos, discarding expenses previously added through
        ' AgregarLineasDeGasto.
        lstGastos = Gasto.FillListByFilter(getConn, desde, hasta, Proveedor.id, 0, NoPagados, True, lstGastosBlack.Select(Function(x) x.id).ToList, soloGastosX)

    End Sub
    ''' <summary>
    ''' Appends g to the grouped expenses and copies its lines into the current Gasto with id
    ''' cleared. The copies' gasto_id is not reset here, which is what QuitarLineasDeGasto later
    ''' matches on.
    ''' </summary>
    Public Sub AgregarLineasDeGasto(g As gasto)
        lstGastos.Add(g)

        For Each x In g.lst_GastoLinea
            Dim y As gasto_linea = x.Clone
            y.id = 0
            Gasto.lst_GastoLinea.Add(y)
        Next
    End Sub
    ''' <summary>
    ''' Undoes AgregarLineasDeGasto by gasto_id. It only works before PersistirGasto, which rewrites
    ''' every line's gasto_id to the current Gasto.id, after which no copied line matches.
    ''' </summary>
    Public Sub QuitarLineasDeGasto(gasto_id As Integer)
        Gasto.lst_GastoLinea.RemoveAll(Function(x) x.gasto_id = gasto_id)
        lstGastos.RemoveAll(Function(x) x.id = gasto_id)
    End Sub
    ''' <summary>
    ''' Returns a new list, so lstOrdenPagoLinea is never changed. Each flag selects one kind of
    ''' line. Example: with Compras True and Gastos False, a line with factura_id 5 is kept and a
    ''' line with only gasto_id 7 is dropped. With both flags False the result is empty.
    ''' </summary>
    Public Function FiltrarDisponibles(Desde As Date, Hasta As Date, Compras As Boolean, Gastos As Boolean) As List(Of orden_pago_linea)

        If lstOrdenPagoLinea.Count > 0 Then
            Return lstOrdenPagoLinea.Where(Function(opl) IIf(Compras, opl.factura_id > 0, False) Or IIf(Gastos, opl.gasto_id > 0, False)).ToList
        Else
            Return New List(Of orden_pago_linea)
        End If
    End Function

    ''' <summary>
    ''' Inserts when id is 0 and stores the returned id, and updates when id is positive. A negative
    ''' id writes nothing but still commits. On any exception the transaction is rolled back, a
    ''' message box is shown and the function returns 0, which converts to False.
    ''' </summary>
    Public Function PreservarTipoGasto() As Boolean

        Try
            IniciarTrn()

            With TipoGasto

                If .id = 0 Then
                    TipoGasto.id = .Insert(getConn, gettrn)
                Else
                    If .id > 0 Then
                        .Update(getConn, gettrn)
                    End If
                End If

            End With

            gettrn.Commit()
        Catch ex As Exception
            gettrn.Rollback()
            MessageBox.Show(My.Resources.Resources.ERROR_CARGA + ex.Message, My.Resources.Resources.ATENCION, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return 0
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Needs an open transaction from the caller. The order matters: the process is saved before
    ''' the header, the header before the lines, and old journal entries are deleted before
    ''' ContableGasto regenerates them. A non-Nothing FormaPagoProveedor means the expense is paid
    ''' at once, which adds a payment order, a supplier payment and any foreign-currency purchases.
    ''' </summary>
    Public Sub PersistirGasto(Optional FormaPagoProveedor As forma_pago = Nothing)
        Dim LstMonedas As New List(Of moneda)
        Dim LstFormasPago As New List(Of forma_pago)

        ' A process with id 0 has never been saved, so a fresh GASTOS process replaces it.
        ' Otherwise the existing one is updated in place.
        If Gasto.Proceso.id = 0 Then
            Gasto.Proceso = New proceso("GASTOS", "", Nothing, "")
        End If

        ' Example: tipo "A" and comprobante "0001-5" give the process comprobante "G A 0001-5".
        Gasto.Proceso.comprobante = "G " + Gasto.tipo + " " + Gasto.comprobante
        Gasto.Proceso.observacion = Gasto.descripcion
        Gasto.Proceso.fechahora = FechaHoy

        ' The process id must exist before the header is saved, because the header stores it as
        ' proceso_id.
        Gasto.proceso_id = Gasto.Proceso.InsertUpdate(getConn, gettrn)

        Gasto.id = Gasto.InsertUpdate(getConn, gettrn)

        ' Only an edited expense gets a modification log, and its text is whatever the caller left
        ' in descripcionLog.
        If Gasto.EstadoFila = "U" Then
            Dim L As New log("MODIFICACION GASTO", "gasto", Gasto.id, descripcionLog)
            L.Insert(getConn, gettrn)
        End If

        ' A linked purchase order is closed and pointed at this expense. When none was loaded, the
        ' lazy property has id 0 and this is skipped.
        If OrdenCompra.id > 0 Then
            OrdenCompra.estado = "FINALIZADO"
            OrdenCompra.gasto_id = Gasto.id
            OrdenCompra.Update(getConn, gettrn)
        End If

        ' Lines marked "D" are deleted here but stay in the list until the RemoveAll further down.
        ' Code in between must therefore filter them out, as the currency collection does.
        For Each x In Gasto.lst_GastoLinea

            If x.EstadoFila = "D" Then
                x.Delete(getConn, gettrn)
            Else
                ' A line still carrying the placeholder date inherits the expense due date.
                If x.vto = CType("1900-01-01 00:00:00", Date) Then
                    x.vto = Gasto.vencimiento
                End If
                ' The journal link is cleared because ContableGasto rebuilds the entries and
                ' writes the new ids back for currency id 1.
                x.libro_diario_id = 0
                x.gasto_id = Gasto.id

                x.InsertUpdate(getConn, gettrn)
            End If

        Next

        'Actualizo los agrupados para registro interno
        For Each x In lstGastos
            x.gasto_id = Gasto.id
            x.Update(getConn, gettrn)
        Next

        For Each x In Gasto.lst_PagoDetalle
            x.gasto_id = Gasto.id
            x.InsertUpdate(getConn, gettrn)
        Next

        'Comunicaciones
        Dim NewCom As New comunicacion
        ' Created even when no communication is saved, because the payment order below reads its
        ' id either way.
        Dim NewComLin As New comunicacion_linea

        ' Communications are written only when categories are loaded and the parameter "USA
        ' COMUNICACIONES" is "1". A missing GASTO category throws and aborts the whole save.
        If ClsEnumerados.Instancia.lst_ComunicacionCat.Count > 0 Then

            If parametro.GetValor("USA COMUNICACIONES", "0", "Si el sistema utiliza o no comunicaciones en los procesos.") = "1" Then
                With NewCom
                    .comunicacion_cat_id = comunicacion_cat.getComunicacionCatId("GASTO", "")

                    If .comunicacion_cat_id = 0 Then
                        Throw New Exception("Asegurese de que exista la categoria de comunicación GASTO. Operacion Cancelada")
                    End If

                    .fecha_hora = FechaHoy
                    .entidad_id = Gasto.Proveedor.entidad_id

                    If Not IsNothing(FormaPagoProveedor) Then
                        ' The status is FINALIZADA when payment happens now, and INICIADA
                        ' otherwise. If the named status is absent, Find returns Nothing and
                        ' reading id throws.
                        .comunicacion_estado_id = ClsEnumerados.Instancia.lst_ComunicacionEstado.Find(Function(x) x.nombre.ToUpper = "FINALIZADA").id
                    Else
                        .comunicacion_estado_id = ClsEnumerados.Instancia.lst_ComunicacionEstado.Find(Function(x) x.nombre.ToUpper = "INICIADA").id
                    End If

                    .Insert(getConn, gettrn)
                End With

                'Comunicacion Linea
                With NewComLin
                    .fechahora = NewCom.fecha_hora
                    .observaciones = Gasto.descripcion + " " + String.Format("{0:c}", Gasto.v_Total)
                    .valoracion = "Muy Bueno"
                    .comunicacion_id = NewCom.id
                    .entidad_id = Gasto.Proveedor.entidad_id
                    .usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                    .motivo_id = motivo.getMotivoId("GASTO", 0, "")
                    .Insert(getConn, gettrn)
                    NewCom.lst_ComunicacionLinea.Add(NewComLin)
                End With

            End If

        End If


        ' Paying at once replaces any payment order held in OrdenPago with a new one, numbered by
        ' ReturnLastNro. Its process is chained to the expense's process through
        ' Proceso.proceso_id.
        If Not IsNothing(FormaPagoProveedor) Then

            OrdenPago = New orden_pago

            With OrdenPago
                .proveedor_id = Gasto.proveedor_id
                .comunicacion_linea_id = NewComLin.id
                .fechahora = FechaHoy
                .nro_orden = .ReturnLastNro()
                .confirmado = FechaHora
                .Proceso = New proceso("ORDEN PAGO", .nro_orden, .fechahora, "")
                .Proceso.proceso_id = Gasto.proceso_id
                .proceso_id = .Proceso.Insert(getConn, gettrn)
                .empresa_id = ClsVariablesSesion.Instancia.Empresa.id
                .Insert(getConn, gettrn)

                'Orden de Pago Linea Gasto
                Dim lin As New orden_pago_linea

                With lin
                    .orden_pago_id = OrdenPago.id
                    .descripcion = "GASTO " + Gasto.comprobante
                    ' One order line covers the whole expense using its peso total. The supplier
                    ' payment below converts that same total into the payment method's currency
                    ' with CotizarDePeso.
                    .importe = Gasto.v_totalPeso
                    .gasto_id = Gasto.id
                    .Insert(getConn, gettrn)
                End With

                OrdenPago.lst_OrdenPagoLinea.Add(lin)

            End With

            'Pago proveedor
            Dim PP As New pago_prov

            With PP
                .fecha = FechaHoy
                .forma_pago_id = FormaPagoProveedor.id
                .importe = FormaPagoProveedor.Moneda.CotizarDePeso(Gasto.v_totalPeso)
                .orden_pago_id = OrdenPago.id
                .proceso_id = OrdenPago.proceso_id

                .Insert(getConn, gettrn)
            End With

            'Persisto el detalle del pago
            Gasto.lst_OrdenPagoLinea = OrdenPago.lst_OrdenPagoLinea

            ' Each surviving line whose currency does not share a base with the payment currency
            ' triggers a currency purchase. That purchase needs OrdenPago.Proceso, which is set
            ' just above, and it adds the bought currency's payment method to LstFormasPago.
            For Each gl In Gasto.lst_GastoLinea
                'Verifico si la moneda es extrangera para la FormaPagoProveedor, notendra misma base en este caso, para generar la compra de moneda.
                If gl.EstadoFila <> "D" AndAlso Not FormaPagoProveedor.Moneda.TienenMismaBase(gl.Moneda) Then
                    CompraMonedaExtranjera(gl, FormaPagoProveedor, LstFormasPago)
                End If
            Next

            'Agrego a la lista la FormaPago para despues generar el proceso de compra de moneda
            LstFormasPago.Add(FormaPagoProveedor)
            ' Deduplicates by id and keeps the first entry. Example: ids 5, 3, 5 become 5, 3.
            ' ContableGasto uses this list to decide which debts are cancelled.
            LstFormasPago = LstFormasPago.GroupBy(Function(f) f.id).Select(Function(b) b.First).ToList

        End If

        'Genero el proceso comercial, si se utilizan dias de aviso
        If Gasto.recordatorio > 0 Then

            Dim NewTarea As New tarea

            NewTarea.descripcion = "Vencimiento para el pago de " + Gasto.comprobante
            NewTarea.observaciones = "Vencimiento para el pago de " + Gasto.comprobante + " de " + Gasto.Proveedor.razon_social + " el dia " + CType(Gasto.vencimiento, String) + " por un importe de " + CType(Gasto.v_totalPeso, String)
            NewTarea.entidad_id = Gasto.Proveedor.entidad_id
            NewTarea.estado = "INICIADA"
            NewTarea.fecha_hora = FechaHora
            NewTarea.fecha_hora_tarea = Gasto.vencimiento
            NewTarea.prioridad = 1
            NewTarea.tarea_categoria_id = tarea_categoria.getTareaCategoriaId("VENCIMIENTO GASTO", "")
            NewTarea.usuario_id_registro = ClsVariablesSesion.Instancia.Usuario.id
            NewTarea.usuario_id_responsable = ClsVariablesSesion.Instancia.Usuario.id
            NewTarea.Insert(getConn, gettrn)

        End If


        'Traigo las monedas para generar los procesos contables
        LstMonedas.Add(New moneda(1))

        For Each x As gasto_linea In (From l As gasto_linea In Gasto.lst_GastoLinea Where l.EstadoFila <> "D").ToList
            LstMonedas.Add(x.Moneda)
        Next

        If Not IsNothing(FormaPagoProveedor) Then
            LstMonedas.Add(FormaPagoProveedor.Moneda)
        End If

        'Borro los libro diarios del proceso si los hubiera
        For Each x As gasto In lstGastos
            EliminarLibroDiario(x.proceso_id)
        Next

        If Gasto.EstadoFila = "U" Then
            EliminarLibroDiario(Gasto.proceso_id)
        End If

        'Borro las gasto-linea vacias
        Gasto.lst_GastoLinea.RemoveAll(Function(x) x.EstadoFila = "D")

        For Each x In LstMonedas.GroupBy(Function(mon) mon.id).Select(Function(b) b.First).ToList
            ContableGasto(x, LstFormasPago)
        Next

    End Sub

    ''' <summary>
    ''' Finds a cash or metal payment method whose currency shares a base with the line's currency
    ''' and records buying that currency with formaPago. With no such method it throws, which aborts
    ''' PersistirGasto. The list is passed ByVal but is a reference, so the Add at the end changes
    ''' the caller's list.
    ''' </summary>
    Private Sub CompraMonedaExtranjera(gl As gasto_linea, formaPago As forma_pago, ByVal lstFormasPago As List(Of forma_pago))

        Dim PC As New ClsProcesosContables

        Dim MonedaParaCompraRealizada = From f As forma_pago In ClsEnumerados.Instancia.Formas_Pago Where (f.tipo = "EFECTIVO" Or f.tipo = "METAL") And f.Moneda.TienenMismaBase(gl.Moneda)

        If MonedaParaCompraRealizada IsNot Nothing AndAlso MonedaParaCompraRealizada.Count > 0 Then

            PC.MonedaCompra = MonedaParaCompraRealizada.First
            PC.MonedaPago = formaPago
            PC.MonedaPago.Cuenta = formaPago.Cuenta
            PC.MonedaPago.cuenta_id = formaPago.cuenta_id

            'cuando cotice 100 dolares va a valer 950 pesos
            Dim CotizPago As Decimal = gl.vSubtotal / formaPago.Moneda.CotizarDePeso(gl.vSubtotalPeso)

            'si quiere comprar 100 dolares debera pagar 950 pesos
            Dim ImporteMonedaCompra As Decimal = formaPago.Moneda.CotizarDePeso(gl.vSubtotalPeso)

            With PC
                .PersistirComprarMoneda(ImporteMonedaCompra, CotizPago, False, OrdenPago.Proceso, Gasto.fecha)
            End With

            lstFormasPago.Add(PC.MonedaCompra)
        Else
            Throw New Exception("No se pudo efectuar la compra de moneda al registrar el pago.")
        End If

    End Sub

    ''' <summary>
    ''' Builds the journal entries for one currency M and saves them together. It debits an expense
    ''' or tax account for each line and credits the supplier payable for each payment detail. When
    ''' a matching payment method was used, it also debits the payable and credits the payment
    ''' account under the payment order's process.
    ''' </summary>
    Private Sub ContableGasto(M As moneda, LstFormasPago As List(Of forma_pago))
        Dim L As New libro_diario
        Dim LstLibroDiarios As New List(Of libro_diario)

        'Genero los débitos de gasto para todas las monedas
        For Each gl As gasto_linea In Gasto.lst_GastoLinea.Where(Function(lin) lin.gasto_tipo_id > 0 Or lin.impuesto_id > 0).ToList
            L = New libro_diario

            With L
                ' gasto_tipo wins over impuesto when a line has both. Lines with neither get no
                ' debit.
                If gl.gasto_tipo_id > 0 Then
                    .cuenta_id = gl.Gasto_tipo.cuenta_id
                ElseIf gl.impuesto_id > 0 Then
                    .cuenta_id = gl.Impuesto.cuenta_id
                End If

                .entidad_id = Gasto.Proveedor.entidad_id

                ' Same-base lines keep their own subtotal. Other lines are converted from their
                ' peso subtotal into M.
                If M.TienenMismaBase(gl.Moneda) Then
                    .debe = gl.vSubtotal
                Else
                    .debe = M.CotizarDePeso(gl.vSubtotalPeso)
                End If

                .haber = 0
                .proceso_id = Gasto.proceso_id
                If gl.vto = CType("1900-01-01 00:00:00", Date) Then
                    .vencimiento = Gasto.fecha
                Else
                    .vencimiento = gl.vto
                End If
                .conciliado = Gasto.conciliado
                .sucursal_id = gl.sucursal_id
                .comprobante = Gasto.comprobante
                .moneda_id = M.id

            End With

            gl.LibroDiario = L

            LstLibroDiarios.Add(L)
        Next


        'Genero los créditos de gasto para el pago de todas las monedas que genera deuda
        If Gasto.lst_PagoDetalle.Count = 0 Then
            'Genero el pagodetalle segun proveedor
            For Each mon As moneda In (From gl As gasto_linea In Gasto.lst_GastoLinea Group By gl.moneda_id Into b = Group Select b.First.Moneda).ToList
                Dim ImportePago As New pago_detalle
                ImportePago.Forma_pago = ClsEnumerados.Instancia.Formas_Pago.Find(Function(x) (x.tipo = "EFECTIVO" Or x.tipo = "METAL") And x.moneda_id = mon.id)
                ImportePago.forma_pago_id = ImportePago.Forma_pago.id
                ImportePago.importe = Gasto.v_Total(mon)
                ImportePago.vencimiento = Gasto.fecha
                Gasto.lst_PagoDetalle.Add(ImportePago)
            Next

        End If


        'Genero los créditos de gasto para el pago de todas las monedas que genera deuda
        For Each p As pago_detalle In Gasto.lst_PagoDetalle.Where(Function(d) True).ToList

            ' Currency id 1 receives the payable credit for every detail, converted when needed.
            ' Any other currency receives it only for details sharing its base.
            If p.Forma_pago.Moneda.TienenMismaBase(M) Or M.id = 1 Then
                L = New libro_diario
                With L
                    'MOD CUENTAS
                    .cuenta_id = (From c As cuenta In ClsEnumerados.Instancia.Cuentas Where c.madre_id = 21100000 And c.Moneda.TienenMismaBase(p.Forma_pago.Moneda)).ToList.First.id

                    .entidad_id = Gasto.Proveedor.entidad_id

                    .debe = 0
                    If M.TienenMismaBase(p.Forma_pago.Moneda) Then
                        .haber = p.importe
                    Else
                        .haber = M.CotizarDePeso(p.vImportePeso)
                    End If

                    .proceso_id = Gasto.proceso_id
                    .vencimiento = p.vencimiento
                    .cuota = p.cuota
                    ' cuotas counts only details with a positive cuota, so details without
                    ' instalments give 0.
                    .cuotas = Gasto.lst_PagoDetalle.FindAll(Function(x) x.cuota > 0).Count
                    .conciliado = Gasto.conciliado
                    .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                    .comprobante = Gasto.comprobante
                    .moneda_id = M.id
                End With

                LstLibroDiarios.Add(L)

            End If

            'Genero los créditos para el pago de todas las monedas que cancela deuda
            Dim fp As forma_pago

            ' LstFormasPago is empty when the expense was not paid at once, so only the debt
            ' entries are produced.
            fp = LstFormasPago.Find(Function(x) x.Moneda.TienenMismaBase(p.Forma_pago.Moneda))

            If Not IsNothing(fp) Then
                L = New libro_diario
                With L
                    'MOD CUENTAS
                    .cuenta_id = (From c In ClsEnumerados.Instancia.Cuentas Where c.madre_id = 21100000 And c.Moneda.TienenMismaBase(p.Forma_pago.Moneda)).ToList.First.id

                    .entidad_id = Gasto.Proveedor.entidad_id

                    If M.TienenMismaBase(p.Forma_pago.Moneda) Then
                        .debe = p.importe
                    Else
                        .debe = M.CotizarDePeso(p.vImportePeso)
                    End If

                    .haber = 0
                    ' The cancelling pair belongs to the payment order's process, not the
                    ' expense's, so deleting the expense process's entries does not remove it.
                    .proceso_id = OrdenPago.proceso_id
                    .vencimiento = Gasto.fecha
                    .cuota = p.cuota
                    .cuotas = Gasto.lst_PagoDetalle.FindAll(Function(x) x.cuota > 0).Count
                    .conciliado = Gasto.conciliado
                    .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                    .comprobante = Gasto.comprobante
                    .moneda_id = M.id
                End With

                LstLibroDiarios.Add(L)

                'creo el credito de la cuenta del pago. ej 1101 caja, 1102 banco
                L = New libro_diario
                With L

                    .cuenta_id = fp.cuenta_id

                    'de la entidad misma
                    .entidad_id = Gasto.Proveedor.entidad_id

                    .debe = 0
                    If M.TienenMismaBase(p.Forma_pago.Moneda) Then
                        .haber = p.importe
                    Else
                        .haber = M.CotizarDePeso(p.vImportePeso)
                    End If

                    .proceso_id = OrdenPago.proceso_id
                    .vencimiento = Gasto.fecha
                    .cuota = p.cuota
                    .cuotas = Gasto.lst_PagoDetalle.FindAll(Function(x) x.cuota > 0).Count
                    .conciliado = Gasto.conciliado
                    .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                    .comprobante = Gasto.comprobante
                    .moneda_id = M.id
                End With

                LstLibroDiarios.Add(L)
            End If
        Next
        ' Cleared after use. PersistirGasto already saved the real detail rows before calling this
        ' method.
        Gasto.lst_PagoDetalle = Nothing

        libro_diario.AsientoContableTodo(LstLibroDiarios, getConn, gettrn)

        'Persisto los libros diarios creados en cada gasto-linea
        If M.id = 1 Then
            For Each gl As gasto_linea In Gasto.lst_GastoLinea
                gl.libro_diario_id = gl.LibroDiario.id
                gl.Update(getConn, gettrn)
            Next
        End If

    End Sub

    ''' <summary>
    ''' The entries are read through getConn alone, while each delete passes gettrn.
    ''' </summary>
    Private Sub EliminarLibroDiario(proceso_id As Integer)

        Dim lst = libro_diario.FillListByProceso(proceso_id, getConn)

        For Each x In lst
            x.Delete(getConn, gettrn)
        Next

    End Sub

    ''' <summary>
    ''' Reuses the order's process when it has one. Otherwise it creates a LIQUIDACION process whose
    ''' id goes onto each supplier payment, not onto OrdenPago itself.
    ''' </summary>
    Public Sub PersistirLiquidacion()

        Dim ProcesoId As Integer = 0

        If OrdenPago.proceso_id = 0 Then
            Dim NewPro As New proceso("LIQUIDACION DE ORDENES DE PAGO", "", Nothing, "")
            NewPro.fecha_operacion = OrdenPago.fechahora

            NewPro.Insert(getConn, gettrn)
            ProcesoId = NewPro.id
        Else
            ProcesoId = OrdenPago.proceso_id
        End If

        OrdenPago.confirmado = FechaHora
        OrdenPago.Update(getConn, gettrn)

        For Each x In OrdenPago.lst_PagoProv

            x.proceso_id = ProcesoId
            x.orden_pago_id = OrdenPago.id
            x.Insert(getConn, gettrn)

            'Genero el movimiento del cheque
            If x.ChequeMovimiento.Cheque.fecha_emision <> CType("1900-01-01 00:00:00", Date) Then
                x.ChequeMovimiento.pago_prov_id = x.id
                If x.ChequeMovimiento.Cheque.EstadoFila = "N" Then
                    x.ChequeMovimiento.cheque_id = x.ChequeMovimiento.Cheque.Insert(getConn, gettrn)
                ElseIf x.ChequeMovimiento.Cheque.EstadoFila = "U" Then
                    x.ChequeMovimiento.Cheque.Update(getConn, gettrn)
                    x.ChequeMovimiento.cheque_id = x.ChequeMovimiento.Cheque.id
                End If
                x.ChequeMovimiento.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                x.ChequeMovimiento.movimiento_estado_id = movimiento_estado.getIdEstado("EGRESO", "EGRESO")
                x.ChequeMovimiento.fechahora = FechaHora
                x.ChequeMovimiento.Insert(getConn, gettrn)

            End If
            'FIN-CHEQUE

        Next

        ' Generates entries only for the first currency in lst_Moneda.
        ContableLiquidacion(ClsEnumerados.Instancia.lst_Moneda.First)

    End Sub

    ''' <summary>
    ''' Credits each payment's account and debits each order line's payable, all marked reconciled.
    ''' Amounts are used as stored, without currency conversion. ProcesoId ends up as the last
    ''' payment's process and tags every debit; with no payments it stays 0.
    ''' </summary>
    Private Sub ContableLiquidacion(M As moneda)
        Dim L As New libro_diario
        Dim ProcesoId As Integer
        Dim LstLibroDiarios As New List(Of libro_diario)

        For Each pp As pago_prov In OrdenPago.lst_PagoProv
            ProcesoId = pp.proceso_id

            'Es un pago  para la moneda buscada
            If M.id = 1 Or M.id = pp.Forma_pago.moneda_id Then

                'Genera la contra partida de la cuenta a cobrar cuando hay cheques
                If pp.ChequeMovimiento.Cheque.fecha_emision <> CType("1900-01-01 00:00:00", Date) Then

                    L = New libro_diario
                    With L

                        ' Own cheques credit the linked bank account. Third-party cheques credit
                        ' the payment method's account.
                        If pp.ChequeMovimiento.Cheque.pertenece = "PROPIO" Then
                            .cuenta_id = pp.ChequeMovimiento.Cheque.Banco_Sucursal_Cuenta.cuenta_id
                        Else
                            .cuenta_id = pp.Forma_pago.cuenta_id
                        End If

                        .debe = 0
                        .haber = pp.importe
                        .proceso_id = pp.proceso_id
                        .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                        .entidad_id = OrdenPago.Proveedor.entidad_id
                        .vencimiento = pp.ChequeMovimiento.Cheque.vencimiento
                        .moneda_id = M.id
                        .conciliado = True
                    End With

                    LstLibroDiarios.Add(L)
                    ' Kept so the saved entry's id can be stored on the cheque movement after
                    ' AsientoContable runs.
                    pp.ChequeMovimiento.LibroDiario = L
                Else

                    L = New libro_diario
                    With L
                        .cuenta_id = pp.Forma_pago.cuenta_id
                        .debe = 0
                        .haber = pp.importe
                        .proceso_id = ProcesoId
                        .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                        .entidad_id = OrdenPago.Proveedor.entidad_id
                        .vencimiento = pp.fecha
                        .moneda_id = M.id
                        .conciliado = True

                        If pp.Forma_pago.tipo = "ANTICIPO" Then
                        End If

                    End With

                    LstLibroDiarios.Add(L)

                End If

            End If

        Next

        'Debitar la cuenta a pagar
        For Each opl As orden_pago_linea In OrdenPago.lst_OrdenPagoLinea
            L = New libro_diario
            With L
                .cuenta_id = opl.cuenta_id
                .debe = opl.importe
                .haber = 0
                .proceso_id = ProcesoId
                .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                .entidad_id = OrdenPago.Proveedor.entidad_id
                .vencimiento = FechaHoy

                .comprobante = OrdenPago.nro_orden

                ' When the line came from an existing journal entry, its comprobante, instalment
                ' and due date are copied from that entry instead of using the order number and
                ' today.
                If opl.libro_diario_id > 0 Then
                    .comprobante = opl.libro_diario.comprobante
                    .cuota = opl.libro_diario.cuota
                    .cuotas = opl.libro_diario.cuotas
                    .vencimiento = opl.libro_diario.vencimiento
                End If

                .moneda_id = M.id
                .conciliado = True
            End With

            LstLibroDiarios.Add(L)
        Next

        libro_diario.AsientoContable(LstLibroDiarios, getConn, gettrn)

        'Guardo los ids de los libros diarios persistidos
        For Each pag As pago_prov In OrdenPago.lst_PagoProv.Where(Function(pp) pp.ChequeMovimiento.cheque_id > 0).ToList
            pag.ChequeMovimiento.libro_diario_id = pag.ChequeMovimiento.LibroDiario.id
            pag.ChequeMovimiento.InsertUpdate(getConn, gettrn)
        Next

    End Sub

    ''' <summary>
    ''' Always inserts a new ORDEN PAGO process and a new order, then links and inserts every line
    ''' with the new order id. It has no update path.
    ''' </summary>
    Public Sub PreservarOrdenPago()

        Dim NewPro As New proceso("ORDEN PAGO", "", Nothing, "")
        Dim op = OrdenPago
        op.empresa_id = ClsVariablesSesion.Instancia.Empresa.id

        NewPro.fecha_operacion = op.fechahora

        op.proceso_id = NewPro.Insert(getConn, gettrn)

        op.Insert(getConn, gettrn)

        For Each x In op.lst_OrdenPagoLinea
            x.orden_pago_id = op.id
            x.Insert(getConn, gettrn)
        Next
    End Sub

    Public Sub EliminarGasto()

        Dim log As log

        With Gasto

            ' Overwrites descripcionLog. The log is written before anything is deleted so the
            ' cancellation is recorded with the expense's data.
            descripcionLog = "ANULACION GASTO " + .comprobante + ". Fecha: " + .fecha + ". Proveedor: " + .RazonSocial + ". Importe: $" + CType(.v_Total, String)

            log = New modEntities.log("ANULACION GASTO", "gasto", .id, descripcionLog)
            log.Insert(getConn, gettrn)

            ' Borrando el detalle de gastos
            For Each x In .lst_GastoLinea
                x.Delete(getConn, gettrn)
            Next

            ' Borrando el detalle de pagodetalle
            For Each x In .lst_PagoDetalle
                x.Delete(getConn, gettrn)
            Next

            ' Borrando el detalle de libros diarios
            For Each x In .Proceso.lst_libro_diario
                x.Delete(getConn, gettrn)
            Next

            'Buscar si se realizo un pago del gasto, entonces hay que ELIMINARLO y recuperar LUEGO lo que corresponda al cheque en su caso.
            Dim cpp As New ClsPagosProveedores

            ' Ordenes de pago
            For Each x In .lst_OrdenPagoLinea
                cpp.OrdenPago = x.Orden_pago
                cpp.EliminarOrdenPago()
            Next

            ' Eliminando la cabecera del gasto
            .Delete(getConn, gettrn)

            ' Eliminando el proceso del gasto
            .Proceso.Delete(getConn, gettrn)

        End With

    End Sub

    ''' <summary>
    ''' cFac is the same object as Gasto, so the in-memory flag changes too. Every journal entry of
    ''' the expense's process gets the same flag.
    ''' </summary>
    Public Sub ConciliarGasto(Conciliar As Boolean)

        Dim cFac As gasto
        cFac = Gasto
        cFac.conciliado = Conciliar
        cFac.Update(getConn, gettrn)

        'Libros Diarios del Proceso de la Factura.
        For Each x In cFac.Proceso.lst_libro_diario
            x.conciliado = Conciliar
            x.Update(getConn, gettrn)
        Next

    End Sub

End Class
