' Keeps one supplier payment order in memory with its supplier, ledger entries and lines, and
' writes it to the database in steps. FillCuentasApagar loads payable entries, PresistirOrdenPago
' turns the selected ones into order lines, PersistirLiquidacion records the payments per
' currency, and ContableLiquidacion posts the journal entries for each distinct currency.
' EliminarOrdenPago undoes an order and logs each deletion. Every write goes through the shared
' getConn and gettrn connection and transaction. LiquidacionSource and its helpers fill a reused
' DataTable and add grid columns as more payments or retentions appear.
Option Compare Text
Imports modEntities
Imports System.Drawing
Imports System.Windows.Forms
Public Class ClsPagosProveedores
    Inherits ClsMain
    ''' <summary>
    ''' Backing fields for the lazy properties below. Each getter creates an empty instance the
    ''' first time it is read, so reading never returns Nothing, and assigning Nothing makes the
    ''' next read start from a fresh object.
    ''' </summary>
    Private _OrdenPago As orden_pago
    Private _proveedor As proveedor
    Private _OrdenPagoRetencion As orden_pago_retencion
    Private _libro_diario As libro_diario
    Private _orden_pago_linea As orden_pago_linea
    ''' <summary>
    ''' Payable ledger entries loaded by FillCuentasApagar; listaLibroDiarioSeleccionados filters
    ''' this list.
    ''' </summary>
    Private _lstLibroDiario As List(Of libro_diario)
    ''' <summary>
    ''' Entries that PresistirOrdenPago turns into order lines, one line per entry.
    ''' </summary>
    Private _lstLibroDiarioSeleccionados As List(Of libro_diario)
    ''' <summary>
    ''' Replaced as a whole by FindOrdenes.
    ''' </summary>
    Private _lst_OrdenPago As List(Of orden_pago)
    ''' <summary>
    ''' Source list that FiltrarDisponibles filters by line category.
    ''' </summary>
    Private _OrdenPagoLineas As List(Of orden_pago_linea)
    Private _OrdenPagoLineasSeleccionado As List(Of orden_pago_linea)
    Private _PagoProv As pago_prov
    Private _cheque As cheque

    Public Property LibroDiario As libro_diario
        Get
            If _libro_diario Is Nothing Then
                _libro_diario = New libro_diario
            End If
            Return _libro_diario
        End Get
        Set(value As libro_diario)
            _libro_diario = value
        End Set
    End Property

    Public Property OrdenPagoLinea As orden_pago_linea
        Get
            If _orden_pago_linea Is Nothing Then
                _orden_pago_linea = New orden_pago_linea
            End If
            Return _orden_pago_linea
        End Get
        Set(value As orden_pago_linea)
            _orden_pago_linea = value
        End Set
    End Property

    ''' <summary>
    ''' NuevaOrdenPago relies on this getter: it assigns Nothing and then reads the property to get
    ''' a fresh orden_pago.
    ''' </summary>
    Public Property OrdenPago As orden_pago
        Get
            If _OrdenPago Is Nothing Then
                _OrdenPago = New orden_pago
            End If
            Return _OrdenPago
        End Get
        Set(value As orden_pago)
            _OrdenPago = value
        End Set
    End Property

    Public Property Proveedor As proveedor
        Get
            If _proveedor Is Nothing Then
                _proveedor = New proveedor
            End If
            Return _proveedor
        End Get
        Set(value As proveedor)
            _proveedor = value
        End Set
    End Property

    Public Property OrdenPagoRetencion As orden_pago_retencion
        Get
            If _OrdenPagoRetencion Is Nothing Then
                _OrdenPagoRetencion = New orden_pago_retencion
            End If
            Return _OrdenPagoRetencion
        End Get
        Set(value As orden_pago_retencion)
            _OrdenPagoRetencion = value
        End Set
    End Property

    Public Property lst_OrdenPago As List(Of orden_pago)
        Get
            If _lst_OrdenPago Is Nothing Then
                _lst_OrdenPago = New List(Of orden_pago)
            End If
            Return _lst_OrdenPago
        End Get
        Set(value As List(Of orden_pago))
            _lst_OrdenPago = value
        End Set
    End Property

    Public Property OrdenPagoLineas As List(Of orden_pago_linea)
        Get
            If _OrdenPagoLineas Is Nothing Then
                _OrdenPagoLineas = New List(Of orden_pago_linea)
            End If
            Return _OrdenPagoLineas
        End Get
        Set(value As List(Of orden_pago_linea))
            _OrdenPagoLineas = value
        End Set
    End Property

    Public Property OrdenPagoLineasSeleccionado As List(Of orden_pago_linea)
        Get
            If _OrdenPagoLineasSeleccionado Is Nothing Then
                _OrdenPagoLineasSeleccionado = New List(Of orden_pago_linea)
            End If
            Return _OrdenPagoLineasSeleccionado
        End Get
        Set(value As List(Of orden_pago_linea))
            _OrdenPagoLineasSeleccionado = value
        End Set
    End Property

    Public Property lstLibroDiario As List(Of libro_diario)
        Get
            If _lstLibroDiario Is Nothing Then
                _lstLibroDiario = New List(Of libro_diario)
            End If
            Return _lstLibroDiario
        End Get
        Set(value As List(Of libro_diario))
            _lstLibroDiario = value
        End Set
    End Property

    Public Property lstLibroDiarioSeleccionados As List(Of libro_diario)
        Get
            If _lstLibroDiarioSeleccionados Is Nothing Then
                _lstLibroDiarioSeleccionados = New List(Of libro_diario)
            End If
            Return _lstLibroDiarioSeleccionados
        End Get
        Set(value As List(Of libro_diario))
            _lstLibroDiarioSeleccionados = value
        End Set
    End Property

    Public Function listaLibroDiarioSeleccionados() As List(Of libro_diario)
        ' Builds a new list of the entries whose v_Seleccionado flag is set and leaves
        ' lstLibroDiarioSeleccionados untouched; it returns an empty list when nothing is flagged.
        Return (From li As libro_diario In lstLibroDiario Where li.v_Seleccionado Select li).ToList
    End Function

    Public Function FiltrarDisponibles(ByVal Desde As Date, ByVal Hasta As Date, ByVal Compras As Boolean, ByVal Ordenes As Boolean, ByVal Gastos As Boolean) As List(Of orden_pago_linea)
        ' The count check only skips the query, since an empty source gives an empty result either
        ' way.
        If OrdenPagoLineas.Count > 0 Then
            ' When a flag is False, its IIf turns that category off, and a line passes if any
            ' enabled category has a positive id. With Compras True and Gastos False, a line with
            ' factura_id 5 passes and a line with only gasto_id 3 does not. With all three flags
            ' False, the result is empty.
            Return (From opl As orden_pago_linea In OrdenPagoLineas Where (IIf(Compras, (opl.factura_id > 0), False) Or IIf(Ordenes, (opl.orden_id > 0), False) Or IIf(Gastos, (opl.gasto_id > 0), False))).ToList
        Else
            Return New List(Of orden_pago_linea)
        End If
    End Function

    Public Sub FillCuentasApagar(P As proveedor, hasta As Date)
        'primero genero las cuentas imputables correspondientes a la madre
        Dim CuentaMadre As Integer = parametro.GetValor("MADRE CUENTAS A PAGAR", "21100000", "El parametro debe ser la cuenta madre de la o las cuentas por pagar de proveedores")
        ' Collects the ids of the parent's imputable child accounts, separated by commas.
        Dim CuentasImputables As String = ""

        ' Reads the cached account list and keeps only children of the parent account that are
        ' marked imputable "S".
        For Each c As cuenta In (From cta As cuenta In ClsEnumerados.Instancia.Cuentas Where cta.madre_id = CuentaMadre And cta.imputable = "S").ToList
            CuentasImputables += c.id & ","
        Next
        ' Two matching accounts, 21100001 and 21100002, first give "21100001,21100002,", and the
        ' trailing comma is removed here. If no account matches, lstLibroDiario keeps its earlier
        ' contents.
        If CuentasImputables.Length > 0 Then
            CuentasImputables = CuentasImputables.Remove(CuentasImputables.Length - 1)

            ' Replaces the list with supplier P's debt entries up to the date hasta in the listed
            ' accounts.
            lstLibroDiario = libro_diario.FillDeudaProvEnFechaCuentas(P, hasta, CuentasImputables)
        End If
    End Sub

    Public Sub PresistirOrdenPago(Optional OrdenYLiquidacion As Boolean = False)

        ' The steps run in a fixed order. The process is inserted first so that its id can be
        ' stored on the order, and the order is inserted before its lines and retentions so that
        ' OrdenPago.id is set when they reference it.
        With OrdenPago
            .empresa_id = ClsVariablesSesion.Instancia.Empresa.id
            If OrdenYLiquidacion = False Then
                ' Only the process label changes with OrdenYLiquidacion.
                .Proceso = New proceso("ORDEN PAGO", "", Date.MinValue, "")
            Else
                .Proceso = New proceso("ORDEN PAGO / LIQUIDACION", "", Date.MinValue, "")
            End If
            ' The process takes its operation date from the order's fechahora.
            .Proceso.fecha_operacion = .fechahora
            ' Insert returns the new process id, which is stored on the order.
            .proceso_id = .Proceso.Insert(getConn, gettrn)
            .Insert(getConn, gettrn)
            Dim m As moneda
            For Each l As libro_diario In lstLibroDiarioSeleccionados
                Dim OPL As New orden_pago_linea
                With OPL
                    .libro_diario = l
                    .libro_diario_id = l.id
                    .cuenta_id = l.cuenta_id
                    .orden_pago_id = OrdenPago.id
                    ' An invoice takes precedence over an expense; an entry with neither uses its
                    ' own comprobante. Invoice 123, installment 2 and amount 1500 give "FACTURA
                    ' 123 c:2 1500".
                    If l.Proceso.Factura.id > 0 Then
                        .factura_id = l.Proceso.Factura.id
                        .descripcion = "FACTURA " & l.Proceso.Factura.nro_factura & " c:" & l.cuota & " " & l.v_ImporteAcreedor
                    ElseIf l.Proceso.Gasto.id > 0 Then
                        .gasto_id = l.Proceso.Gasto.id
                        .descripcion = "GASTO " & l.Proceso.Gasto.comprobante & " c:" & l.cuota & " " & l.v_ImporteAcreedor
                    Else
                        .descripcion = l.comprobante & " " & l.v_ImporteAcreedor
                    End If
                    ' An entry with no id yet gets the order number appended to its comprobante.
                    If .libro_diario_id = 0 Then
                        .libro_diario.comprobante &= OrdenPago.nro_orden
                    End If
                    ' The line amount is the entry's credit amount.
                    .importe = l.v_ImporteAcreedor
                    .Insert(getConn, gettrn)
                End With
            Next
            ' Each retention is linked to the order id that was just assigned and then inserted.
            For Each r In .lst_OrdenPagoRetencion
                r.orden_pago_id = .id
                r.Insert(getConn, gettrn)
            Next

            ' Currency 1 is always added first, so its pass runs before any other currency's pass.
            m = New moneda(1)
            ' Runs only when at least one line on the order's lst_OrdenPagoLinea refers to a work
            ' order.
            If .lst_OrdenPagoLinea.Find(Function(x) x.orden_id > 0) IsNot Nothing Then
                Dim lst_Moneda As New List(Of moneda)
                Dim lst_Orden As New List(Of orden)
                ' Collects the work orders from those lines; each order's materials then add their
                ' currencies to the list.
                lst_Orden = (From opl In OrdenPago.lst_OrdenPagoLinea Where opl.orden_id > 0 Select opl.Orden).ToList
                lst_Moneda.Add(m)
                For Each O In lst_Orden
                    For Each OM In O.lst_OrdenMaterial
                        lst_Moneda.Add(OM.Material.Moneda)
                    Next
                Next
                ' Groups by id and keeps the first of each, so currency 1 keeps its leading place.
                ' For example, currencies [1, 2, 1] give the passes 1 and then 2.
                For Each mon In (From mo In lst_Moneda Group By id = mo.id Into Group Select Group.First).ToList
                    ContableOrdenTaller(mon, lst_Orden, Proveedor)
                Next
            End If

        End With

    End Sub

    Public Sub AdaptarPagoSaldos()
        'quita las lineas de pago que tengan importes de moneda mayor a cero pero los pagos y retenciones para esa moneda esten totalmente canceladas
        With OrdenPago
            ' Drops the current lines; the loop rebuilds one summary line for each currency that
            ' has payments or retentions.
            .lst_OrdenPagoLinea = Nothing
            For Each IxM In OrdenPago.ImporteXMonedas
                ' A currency whose payments and retentions both add up to zero or less gets no
                ' line.
                If (IxM.lstPagoProv.Sum(Function(x) x.importe) > 0 Or IxM.lstOrdenPagoRetencion.Sum(Function(x) x.importe_retenido) > 0) Then

                    Dim NLinea As New orden_pago_linea
                    With NLinea
                        .fecha = OrdenPago.fechahora
                        .descripcion = IxM.SimbNom
                        ' Starts from the sum of apagar over the currency's payments, rounded to 2
                        ' decimals.
                        .importe = Math.Round(IxM.lstPagoProv.Sum(Function(x) x.apagar), 2)
                        If IxM.lstOrdenPagoRetencion.Count > 0 Then
                            ' Retentions are converted with the first payment's rate, or 1 when
                            ' the currency has no payments. For example, apagar 1000, a retention
                            ' of 200 and a rate of 40 give 1000 + 5 = 1005.
                            Dim cotizacion As Decimal = 1
                            If IxM.lstPagoProv.Count > 0 Then
                                cotizacion = IxM.lstPagoProv.First.cotizacion
                            End If
                            .importe += IxM.lstOrdenPagoRetencion.Sum(Function(x) x.importe_retenido / cotizacion)
                        End If
                    End With
                    OrdenPago.lst_OrdenPagoLinea.Add(NLinea)

                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Posts workshop order entries in currency M. Each order gets a new ORDEN TRABAJO process in
    ''' the pesos pass, and every entry goes out in one AsientoContable call at the end.
    ''' </summary>
    Public Sub ContableOrdenTaller(M As moneda, LstOrdenes As List(Of orden), Prov As proveedor)

        ' Reused for each entry; every entry gets a new libro_diario before it is added.
        Dim l As New libro_diario
        Dim LstAsientos As New List(Of libro_diario)

        For Each o In LstOrdenes
            ' Pesos are posted first; the other currencies post into the process made then.
            If M.id = 1 Then
                Dim P As New proceso("ORDEN TRABAJO", "", Date.MinValue, "")
                P.fecha_operacion = o.fecha_hora
                P.Insert(getConn, gettrn)
                o.proceso_id = P.id
                o.Update(getConn, gettrn)
            End If
            'asiento
            '0) GASTOS POR TRANSFORMACION
            l = New libro_diario
            With l
                ' Each order posts a debit and a credit of the same v_costoTrabajosConTaller
                ' amount, so the pair balances.
                .cuenta_id = 62100002
                .debe = o.v_costoTrabajosConTaller
                .haber = 0
                .proceso_id = o.proceso_id
                .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                ' The debit side uses the branch's entity, while the credit side below uses the
                ' supplier's entity.
                .entidad_id = ClsVariablesSesion.Instancia.Sucursal.entidad_id
                .moneda_id = M.id
                .vencimiento = FechaHoy
                .conciliado = False
            End With
            LstAsientos.Add(l)


            '1) proveedores
            l = New libro_diario
            With l
                ' Takes the first account under parent 21100000 whose currency is M; First throws
                ' InvalidOperationException if there is none.
                Dim C As cuenta = (From cta In ClsEnumerados.Instancia.Cuentas Where cta.madre_id = 21100000 And cta.moneda_id = M.id).First
                .cuenta_id = C.id
                .debe = 0
                .haber = o.v_costoTrabajosConTaller
                .proceso_id = o.proceso_id
                .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                .entidad_id = Prov.entidad_id
                .moneda_id = M.id
                .vencimiento = FechaHoy
                .conciliado = False
            End With
            LstAsientos.Add(l)

            '2) - la cta de proveedores no es por producto o material
            'asiento de productos para contabilidad
            For Each mo In o.lst_OrdenMaterial
                '0) MATERIAS PRIMAS
                l = New libro_diario
                With l
                    .cuenta_id = 62100001
                    ' Converts the material quantity with the material's currency and then with M;
                    ' the credit below uses the same value, so each material pair balances.
                    .debe = M.CotizarDePeso(mo.Material.Moneda.Cotizar(mo.cantidad))
                    .haber = 0
                    .proceso_id = o.proceso_id
                    .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                    .entidad_id = ClsVariablesSesion.Instancia.Sucursal.entidad_id
                    .moneda_id = M.id
                    .vencimiento = FechaHoy
                    .conciliado = False
                End With
                LstAsientos.Add(l)
                l = New libro_diario
                With l
                    ' The credit account follows the material's own currency, while moneda_id
                    ' stays M.
                    Dim C As cuenta = (From cta In ClsEnumerados.Instancia.Cuentas Where cta.madre_id = 21100000 And cta.moneda_id = mo.Material.moneda_id).First
                    .cuenta_id = C.id
                    .debe = 0
                    .haber = M.CotizarDePeso(mo.Material.Moneda.Cotizar(mo.cantidad))
                    .proceso_id = o.proceso_id
                    .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                    .entidad_id = Prov.entidad_id
                    .moneda_id = M.id
                    .vencimiento = FechaHoy
                    .conciliado = False
                End With
                LstAsientos.Add(l)

            Next

        Next
        ' Posts all entries for all orders in this currency as one journal entry; an empty order
        ' list passes an empty list.
        libro_diario.AsientoContable(LstAsientos, getConn, gettrn)

    End Sub

    Public Sub FindOrdenes(ByVal nro As Boolean, ByVal numero As String, ByVal usr As Boolean, ByVal usuario_id As Integer, ByVal tall As Boolean, ByVal taller_id As Integer, ByVal fecha As Boolean, ByVal desde As Date, ByVal hasta As Date)

        ' CInt throws when nro is True and numero is not numeric.
        Dim _numero As Integer = If(nro, CInt(numero), 0)
        Dim _usuario As Integer = If(usr, usuario_id, 0)
        Dim _taller As Integer = If(tall, taller_id, 0)
        ' A disabled filter turns into 0 for the ids and Nothing for the dates; for a Date,
        ' Nothing means Date.MinValue.
        Dim _desde As Date = If(fecha, desde, Nothing)
        Dim _hasta As Date = If(fecha, hasta, Nothing)

        ' Clear empties the old list object itself, so anyone still holding it sees it empty
        ' before the property is replaced.
        lst_OrdenPago.Clear()
        lst_OrdenPago = orden_pago.FillListByFilter(getConn, _numero, _usuario, _taller, _desde, _hasta, 0, Nothing, Nothing)

    End Sub

    Public Sub EliminarOrdenPago()
        Dim log As log
        Dim Concepto As String
        ' Deletion order: order lines, then payments through EliminarPagoProveedor, then
        ' retentions, the process's ledger entries, the order, and finally its process.
        For Each opl In OrdenPago.lst_OrdenPagoLinea
            opl.Delete(getConn, gettrn)
        Next
        If OrdenPago.lst_PagoProv.Count > 0 Then
            EliminarPagoProveedor()
        End If
        For Each o In OrdenPago.lst_OrdenPagoRetencion
            o.Delete(getConn, gettrn)
            ' Each deleted retention is logged with its receipt, the supplier and the amount
            ' retained.
            Concepto = "Eliminicaion de retención " & o.v_RetencionComprobante & " a proveedor: " & OrdenPago.Proveedor.razon_social & " por $" & o.importe_retenido
            log = New log("ELIMINA RETENCION PROVEEDOR", "orden_pago_retencion", o.orden_pago_id, Concepto)
            log.Insert(getConn, gettrn)
        Next
        For Each l In OrdenPago.Proceso.lst_libro_diario
            l.Delete(getConn, gettrn)
        Next
        OrdenPago.Delete(getConn, gettrn)

        ' The process is deleted only when no expense still refers to it.
        If OrdenPago.Proceso.lstGasto.Count = 0 Then
            OrdenPago.Proceso.Delete(getConn, gettrn)
        End If

        'log eliminiacion 
        Concepto = "Eliminicaion de orden de pago nro: " & OrdenPago.nro_orden & " del Proveedor " & OrdenPago.Proveedor.razon_social
        ' The log uses the in-memory order id, which is still set after the Delete call.
        log = New log("ELIMINA ORDEN DE PAGO", "orden_pago", OrdenPago.id, Concepto)
        log.Insert(getConn, gettrn)
    End Sub
    Public Sub EliminarPagoProveedor()
        ' For each payment, deletes its process's ledger entries, its cheque movement, its
        ' bank-account link, its process links and the payment itself, then writes a log.
        For Each P In OrdenPago.lst_PagoProv
            For Each l In P.Proceso.lst_libro_diario
                l.Delete(getConn, gettrn)
            Next
            P.ChequeMovimiento.Delete(getConn, gettrn)
            ' The movement list is reset so that the count below is read again after the movement
            ' was deleted; the cheque is removed only when that count is zero.
            P.ChequeMovimiento.Cheque.lstChequeMovimiento = Nothing
            If P.ChequeMovimiento.Cheque.lstChequeMovimiento.Count = 0 Then
                P.ChequeMovimiento.Cheque.Delete(getConn, gettrn)
            End If
            P.Pago_prov_cuenta.Delete(getConn, gettrn)
            For Each p_p In P.lst_PagoProvProceso
                p_p.Delete(getConn, gettrn)
            Next
            P.Delete(getConn, gettrn)
            'log eliminiacion 
            Dim Concepto As String = "Eliminicaion de pago proveedor: " & OrdenPago.Proveedor.razon_social & " por $" & P.ImportePeso
            Dim log As New log("ELIMINA PAGO PROVEEDOR", "pago_prov", P.id, Concepto)
            log.Insert(getConn, gettrn)
        Next
        ' Retentions are deleted together with their process links, and each one is logged.
        For Each r In OrdenPago.lst_OrdenPagoRetencion
            For Each pp In r.lst_PagoProvProceso
                pp.Delete(getConn, gettrn)
            Next
            r.Delete(getConn, gettrn)
            Dim Concepto As String = "Eliminicaion de retención " & r.v_RetencionComprobante & " a proveedor: " & OrdenPago.Proveedor.razon_social & " por $" & r.importe_retenido
            Dim log As New log("ELIMINA RETENCION PROVEEDOR", "orden_pago_retencion", r.orden_pago_id, Concepto)
            log.Insert(getConn, gettrn)
        Next
        OrdenPago.lst_OrdenPagoRetencion = Nothing
    End Sub

    Public Property PagoProv As pago_prov
        Get
            If _PagoProv Is Nothing Then
                _PagoProv = New pago_prov
            End If
            Return _PagoProv
        End Get
        Set(value As pago_prov)
            _PagoProv = value
        End Set
    End Property

    Public Function FormasdePagoProv() As List(Of forma_pago)
        ' String.Contains compares case-sensitively; Option Compare Text does not affect it.
        Return (From f As forma_pago In ClsEnumerados.Instancia.Formas_Pago Where f.aplicable.Contains("PROVEEDOR")).ToList
    End Function

    Public Function OrdenesPagoNoPagadas() As List(Of orden_pago)
        Return orden_pago.FillListByProvNoPay(Proveedor.id, ClsVariablesSesion.Instancia.Empresa.id, getConn)
    End Function

    Public Sub PersistirLiquidacion()
        'Ordenes
        Dim CC As New ClsProcesosContables
        ' Seeded with currency 1 so that its accounting pass always runs and runs first.
        Dim lstMonedaSource As New List(Of moneda)
        lstMonedaSource.Add(New moneda(1))

        If OrdenPago.proceso_id = 0 Then 'se hace en caso de la carga de ordenes cosecha L/S
            OrdenPago.Proceso = New proceso("LIQUIDACION DE ORDENES DE PAGO", OrdenPago.nro_orden, OrdenPago.fechahora, "")
            OrdenPago.proceso_id = OrdenPago.Proceso.Insert(getConn, gettrn)
        End If
        ' Sets the confirmation date to today before the order is updated.
        OrdenPago.confirmado = FechaHoy
        OrdenPago.Update(getConn, gettrn)
        OrdenPago.lst_PagoProv = Nothing
        ' Each payment in each currency group is stored under the order's process and id.
        For Each IxM In OrdenPago.ImporteXMonedas
            For Each p In IxM.lstPagoProv
                p.proceso_id = OrdenPago.proceso_id
                p.orden_pago_id = OrdenPago.id
                p.Insert(getConn, gettrn)

                ' An issue date other than 1900-01-01 marks the payment as carrying a cheque. The
                ' cheque is inserted or updated first so that its id can go on the EGRESO
                ' movement.
                If p.ChequeMovimiento.Cheque.fecha_emision <> Date.Parse("1900-01-01 00:00:00") Then 'persisto chequem,vimiento
                    p.ChequeMovimiento.cheque_id = p.ChequeMovimiento.Cheque.InsertUpdate(getConn, gettrn)
                    p.ChequeMovimiento.pago_prov_id = p.id
                    p.ChequeMovimiento.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                    p.ChequeMovimiento.movimiento_estado_id = movimiento_estado.getIdEstado("EGRESO", "EGRESO")
                    p.ChequeMovimiento.fechahora = FechaHora
                    p.ChequeMovimiento.Insert(getConn, gettrn)
                End If

                ' Each banknote is saved and gets an EGRESO movement under the payment's process.
                For Each b In p.v_lst_Billete
                    b.InsertUpdate(getConn, gettrn)
                    Dim mov As New billete_movimiento
                    mov.tipo = "EGRESO"
                    mov.proceso_id = p.proceso_id
                    mov.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                    mov.billete_id = b.id
                    mov.Insert(getConn, gettrn)
                Next

                ' A bank-account link is stored only when it names an entity account.
                If p.Pago_prov_cuenta.entidad_cuenta_id > 0 Then 'banco
                    p.Pago_prov_cuenta.pago_prov_id = p.id
                    p.Pago_prov_cuenta.Insert(getConn, gettrn)
                End If

                ' When the payment's currency does not share a base with the group currency, the
                ' payment is also recorded as a currency purchase.
                If Not p.v_monedaCotizacion.TienenMismaBase(IxM.moneda) Then 'hay compra
                    ' Looks for a cash or metal payment method whose currency shares a base with
                    ' the group currency; the first match becomes the purchased currency.
                    Dim fp As IEnumerable(Of forma_pago) = (From f As forma_pago In ClsEnumerados.Instancia.Formas_Pago Where (f.tipo = "EFECTIVO" Or f.tipo = "METAL") And f.Moneda.TienenMismaBase(IxM.moneda))
                    ' With no match, the exception ends the call, and the remaining payments and
                    ' currencies are not processed.
                    If fp IsNot Nothing AndAlso fp.Count > 0 Then
                        'la cuenta se toma del pago
                        Dim mCuenta As cuenta
                        Dim mFechaPago As Date
                        If p.ChequeMovimiento.Cheque.fecha_emision <> Date.Parse("1900-01-01 00:00:00") Then
                            ' The source account is an own cheque's bank account, the payment
                            ' method's account for any other cheque, the transfer's bank account,
                            ' or the method's account otherwise. Option Compare Text makes this =
                            ' comparison case-insensitive.
                            If p.ChequeMovimiento.Cheque.pertenece = "PROPIO" Then
                                mCuenta = p.ChequeMovimiento.Cheque.Banco_Sucursal_Cuenta.Cuenta
                            Else
                                mCuenta = p.Forma_pago.Cuenta
                            End If
                            mFechaPago = p.ChequeMovimiento.Cheque.vencimiento
                        ElseIf p.Pago_prov_cuenta.banco_sucursal_cuenta_id > 0 Then
                            mCuenta = p.Pago_prov_cuenta.Banco_sucursal_cuenta.Cuenta
                            mFechaPago = p.fecha
                        Else
                            mCuenta = p.Forma_pago.Cuenta
                            mFechaPago = p.fecha
                        End If

                        CC.MonedaCompra = fp.First
                        CC.MonedaPago = p.Forma_pago
                        CC.MonedaPago.Cuenta = mCuenta
                        CC.MonedaPago.cuenta_id = mCuenta.id
                        Dim cotizacionCI As Decimal = p.cotizacion
                        ' Records the purchase of apagar at the payment's rate under the order's
                        ' process, dated on the cheque's due date or the payment date.
                        CC.PersistirComprarMoneda(p.apagar, cotizacionCI, False, OrdenPago.Proceso, mFechaPago)
                        ' These assignments happen after p.Insert and change only the in-memory
                        ' payment; ContableLiquidacion later reads these values.
                        p.Forma_pago = CC.MonedaCompra
                        p.forma_pago_id = p.Forma_pago.id
                        p.Pago_prov_cuenta = Nothing
                    Else
                        Throw New Exception("No se pudo efectuar la compra de moneda registrar el pago.")
                    End If
                End If
            Next
            ' Adds the group currency's base currency if it has one, otherwise the currency
            ' itself. A currency with moneda_base_id 3 adds currency 3.
            lstMonedaSource.Add(CType(IIf(IxM.moneda.moneda_base_id > 0, IxM.moneda.Moneda_Base, IxM.moneda), moneda))
        Next 'proceso contable

        ' One pass per distinct currency, with the first occurrence kept, so currency 1 runs
        ' first.
        For Each M In (From mon As moneda In lstMonedaSource Group By id = mon.id Into Group Select Group.First).ToList
            ContableLiquidacion(M)
        Next

    End Sub
    Private Sub ContableLiquidacion(M As moneda)
        Dim l As New libro_diario
        Dim LstAsientos As New List(Of libro_diario)

        'LO PREGUNTO POR MONEDA 
        'PAGOS A PROVEEDORES
        Dim CtaPago As Integer
        Dim FechaPago As Date
        Dim Monto As Decimal = 0
        ' The pass for currency 1 covers every currency group; any other pass covers only the
        ' groups whose currency shares a base with M.
        For Each IxM In (From i In OrdenPago.ImporteXMonedas Where M.id = 1 Or i.moneda.TienenMismaBase(M)).ToList
            If IxM.lstPagoProv.Count > 0 Then
                ' Marks where this group's payment credits start, so the check below sums only
                ' those credits.
                Dim inicio As Integer = LstAsientos.Count
                For Each Pr In IxM.lstPagoProv
                    FechaPago = Pr.fecha
                    ' Uses the same account choice as PersistirLiquidacion; for a cheque, the date
                    ' becomes the cheque's due date.
                    If Pr.Forma_pago.tipo.Contains("CHEQUE") Then
                        ' Option Compare Text makes this comparison case-insensitive.
                        If Pr.ChequeMovimiento.Cheque.pertenece = "PROPIO" Then
                            CtaPago = Pr.ChequeMovimiento.Cheque.Banco_Sucursal_Cuenta.cuenta_id
                        Else
                            CtaPago = Pr.Forma_pago.cuenta_id
                        End If
                        FechaPago = Pr.ChequeMovimiento.Cheque.vencimiento
                    ElseIf Pr.Pago_prov_cuenta.banco_sucursal_cuenta_id > 0 Then
                        CtaPago = Pr.Pago_prov_cuenta.Banco_sucursal_cuenta.cuenta_id
                        FechaPago = Pr.fecha
                    Else
                        CtaPago = Pr.Forma_pago.cuenta_id
                        FechaPago = Pr.fecha
                    End If
                    ' The currency 1 pass posts importe when the payment currency shares its base
                    ' and v_APagarPeso otherwise; other passes post apagar.
                    If M.id = 1 Then
                        If M.TienenMismaBase(Pr.v_monedaCotizacion) Then
                            Monto = Pr.importe
                        Else
                            Monto = Pr.v_APagarPeso
                        End If
                    Else
                        Monto = Pr.apagar
                    End If

                    'vuelve a cancelar la cuenta de proveedor - el total del proveedor en esa moneda sea mayor 
                    l = New libro_diario(CtaPago, 0, Monto, True, FechaPago, Pr.proceso_id, OrdenPago.Proveedor.entidad_id, M.id, True, OrdenPago.nro_orden, 0, 0)

                    LstAsientos.Add(l)
                    ' In the currency 1 pass only, keeps the entry of a cheque payment so that its
                    ' id can be written to the cheque movement after posting.
                    If Pr.ChequeMovimiento.Cheque.id > 0 And (M.id = 1) Then
                        Pr.ChequeMovimiento.LibroDiario = l
                    End If
                Next
                ' The debit goes to the first account under parent 21100000 whose currency shares
                ' a base with the group's currency.
                CtaPago = (From c In ClsEnumerados.Instancia.Cuentas.ToList Where c.madre_id = 21100000 And c.Moneda.TienenMismaBase(IxM.moneda)).First.id
                FechaPago = FechaHoy
                If M.id = 1 Then
                    ' The debit total uses the same rule per payment as the credits above.
                    Monto = IxM.lstPagoProv.Sum(Function(x) CDec(IIf(x.v_monedaCotizacion.TienenMismaBase(M), x.importe, x.v_APagarPeso)))
                Else 'las cuentas estan en cada moneda
                    Monto = IxM.lstPagoProv.Sum(Function(x) x.apagar)
                End If
                ' tmpDiff is measured against the credits added for this line's payments only.
                ' Only a gap of
                ' 0.03 or less in either direction is folded into Monto; larger gaps are left as
                ' they are.
                Dim tmpDiff As Decimal = Monto - LstAsientos.Skip(inicio).Sum(Function(x) x.haber)
                If Math.Abs(tmpDiff) <= 0.03 Then
                    Monto += tmpDiff
                End If
                ' Debits the supplier account under the order's process, dated today.
                l = New libro_diario(CtaPago, Monto, 0, True, FechaPago, OrdenPago.proceso_id, OrdenPago.Proveedor.entidad_id, M.id, True, OrdenPago.nro_orden, 0, 0)
                LstAsientos.Add(l)
            End If

            'RETENCIONES
            If IxM.lstOrdenPagoRetencion.Count > 0 Then
                ' Retentions post one debit to the supplier account for their total and one credit
                ' to each retention's own account.
                CtaPago = (From c In ClsEnumerados.Instancia.Cuentas.ToList Where c.madre_id = 21100000 And c.Moneda.TienenMismaBase(IxM.moneda)).First.id
                FechaPago = FechaHoy
                ' Other passes divide by the first payment's rate, or by 1 with no payments. A
                ' retention of 400 at a rate of 40 posts 10.
                Dim cotizacion As Decimal = 1
                If IxM.lstPagoProv.Count > 0 Then
                    cotizacion = IxM.lstPagoProv.First.cotizacion
                End If
                Monto = IxM.lstOrdenPagoRetencion.Sum(Function(x) x.importe_retenido)
                If M.id <> 1 Then
                    Monto = Monto / cotizacion
                End If
                l = New libro_diario(CtaPago, Monto, 0, True, FechaPago, OrdenPago.proceso_id, OrdenPago.Proveedor.entidad_id, M.id, True, OrdenPago.nro_orden, 0, 0)
                LstAsientos.Add(l)
                For Each x In IxM.lstOrdenPagoRetencion
                    ' IIf evaluates both expressions, so the division is computed even when M.id
                    ' is 1.
                    l = New libro_diario(x.Retencion.cuenta_id, 0, CDec(IIf(M.id = 1, x.importe_retenido, x.importe_retenido / cotizacion)), True, x.fecha, OrdenPago.proceso_id, OrdenPago.Proveedor.entidad_id, M.id, True, OrdenPago.nro_orden, 0, 0)
                    LstAsientos.Add(l)
                Next
            End If
        Next

        ' All of this pass's entries are posted in one call.
        libro_diario.AsientoContable(LstAsientos, getConn, gettrn)


        'persisto cheques 
        If M.id = 1 Then 'solo los cheques se graban solo en pesos
            For Each IxM In OrdenPago.ImporteXMonedas
                For Each p In (From pg In IxM.lstPagoProv Where pg.ChequeMovimiento.Cheque.id > 0).ToList
                    ' Writes the id of the entry kept in the credit loop onto the cheque movement
                    ' and saves the movement.
                    p.ChequeMovimiento.libro_diario_id = p.ChequeMovimiento.LibroDiario.id
                    p.ChequeMovimiento.InsertUpdate(getConn, gettrn)
                Next
            Next
        End If

    End Sub

    Public Sub NuevaOrdenPago()
        ' Assigning Nothing makes the lazy getter create a new order for the With block.
        OrdenPago = Nothing
        With OrdenPago
            .empresa_id = ClsVariablesSesion.Instancia.Empresa.id
            .fechahora = FechaHora
            ' Proveedor must already be set, because its id and the order number are taken here.
            .proveedor_id = Proveedor.id
            .nro_orden = .ReturnLastNro()
            .EstadoFila = "N"c
            ' Clears the per-currency amounts carried over from any earlier order.
            .ImporteXMonedas.Clear()
        End With

    End Sub
    Public Sub AgruparRetenciones()
        With OrdenPago
            ' Rebuilds the order's retention list with one entry per retencion_id across all
            ' currency groups.
            .lst_OrdenPagoRetencion.Clear()
            For Each IxM In .ImporteXMonedas
                For Each r In IxM.lstOrdenPagoRetencion
                    Dim ret As orden_pago_retencion = .lst_OrdenPagoRetencion.Find(Function(x) x.retencion_id = r.retencion_id)
                    If ret IsNot Nothing Then
                        ' Amounts are added as stored, without converting between currencies.
                        ' Retention 7 with 100 in one currency and 50 in another gives one entry
                        ' of 150.
                        ret.importe_neto += r.importe_neto
                        ret.importe_retenido += r.importe_retenido
                    Else
                        ' The first occurrence is cloned, so the sums do not change the retention
                        ' objects held in ImporteXMonedas.
                        .lst_OrdenPagoRetencion.Add(r.Clone)
                    End If
                Next
            Next
        End With
    End Sub
    Public Function FillByPagosProv(ProveedorID As Integer, Desde As Date, Hasta As Date, Acreditado As System.Windows.Forms.CheckState) As List(Of pago_prov)

    End Function

    Public Property cheque As cheque
        Get
            If _cheque Is Nothing Then
                _cheque = New cheque
            End If
            Return _cheque
        End Get
        Set(value As cheque)
            _cheque = value
        End Set
    End Property

    ''' <summary>
    ''' Kept across calls: the fixed columns are created once and dynamic payment columns are only
    ''' ever added.
    ''' </summary>
    Private table As New DataTable
    ''' <summary>
    ''' Highest dynamic column index added so far; a new column is created only for a higher index.
    ''' </summary>
    Private cantidadPagos As Integer = 0
    Public Function LiquidacionSource(ByRef grilla As DataGridView) As DataTable

        If table.Columns.Count = 0 Then
            CrearColumnasFijas()
        End If
        ' Clears the rows but keeps the columns, then adds one row per currency group.
        table.Rows.Clear()
        Dim r As DataRow
        For Each IxM In OrdenPago.ImporteXMonedas
            r = table.NewRow
            r.Item("moneda_id") = IxM.moneda.id
            r.Item("v_moneda") = IxM.SimbNom
            r.Item("importe") = IxM.importe
            ' With retentions and payments, the retentions are added at the first payment's rate.
            ' A total of 1000, a retention of 200 and a rate of 40 give 1005.
            If IxM.lstOrdenPagoRetencion.Count = 0 Then
                r.Item("v_TotalAPagar") = IxM.v_TotalAPagar
            Else
                If IxM.lstPagoProv.Count > 0 Then
                    r.Item("v_TotalAPagar") = Math.Round(IxM.v_TotalAPagar + IxM.lstOrdenPagoRetencion.Sum(Function(x) x.importe_retenido / IxM.lstPagoProv.First.cotizacion), 2)
                Else
                    ' With no payments, the retentions are converted through the currency's
                    ' CotizarDePeso.
                    r.Item("v_TotalAPagar") = Math.Round(IxM.lstOrdenPagoRetencion.Sum(Function(x) IxM.moneda.CotizarDePeso(x.importe_retenido)), 2)
                End If
            End If
            r.Item("saldo") = IxM.v_saldo
            ' Retentions are filled first, so they take column indices 1 to n and payments
            ' continue from n+1.
            ColumnasRetenciones(grilla, r, IxM)
            ColumnasPagos(grilla, r, IxM)
            table.Rows.Add(r)

        Next
        Return table
    End Function
    Private Sub CrearColumnasFijas()
        table.Columns.Add("moneda_id", GetType(Integer))
        table.Columns.Add("v_moneda", GetType(String))
        table.Columns.Add("importe", GetType(Decimal))
        table.Columns.Add("v_TotalAPagar", GetType(Decimal))
        table.Columns.Add("saldo", GetType(Decimal))

    End Sub
    Public Sub AgragarFilaTotales(ByRef grilla As DataGridView)
        'AGREGO UNA LINEA CON LAS SUMAS DE LA TABLA
        Dim r2 As DataRow = table.NewRow
        ' The totals row carries only the label in v_moneda.
        r2.Item("v_moneda") = "---- TOTALES ----"
        table.Rows.Add(r2)
        ' Styles the grid's last row and assumes the grid already shows the new row.
        With grilla.Rows(grilla.RowCount - 1).DefaultCellStyle
            .Font = New System.Drawing.Font("Verdana", 8, System.Drawing.FontStyle.Bold)
            .BackColor = Color.Maroon
            .ForeColor = Color.White
        End With
        ActualizarTotalesGrilla(grilla)
    End Sub
    Public Sub ColumnasPagos(ByRef grilla As DataGridView, ByRef r As DataRow, im As importeXmoneda)
        Dim indice As Integer = -1
        For Each p In im.lstPagoProv
            ' Payments are numbered after the retentions. With 2 retentions, the first payment
            ' goes to column 3.
            indice = im.lstPagoProv.IndexOf(p) + im.lstOrdenPagoRetencion.Count + 1
            ' A column is added only when the grid lacks it and the index is higher than any added
            ' before; the grid must contain a colTotalAPagar column to insert before.
            If grilla.Columns("colPagoProv_" & indice.ToString) Is Nothing Then
                If cantidadPagos < indice Then
                    cantidadPagos = indice
                    table.Columns.Add("v_PagoProv_" & indice.ToString, GetType(String))
                    Dim c As New DataGridViewColumn
                    With c
                        .DataPropertyName = "v_PagoProv_" & indice.ToString
                        .HeaderText = ""
                        .Name = "colPagoProv_" & indice.ToString
                        ' The new column copies the cell template of the grid's first column and
                        ' the grid's default style.
                        .CellTemplate = grilla.Columns(0).CellTemplate
                        .AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                        .DefaultCellStyle = grilla.DefaultCellStyle
                    End With
                    grilla.Columns.Insert(grilla.Columns("colTotalAPagar").Index, c)
                End If
            End If
            ' Shows the payment method's name followed by the amount in its currency.
            r.Item("v_PagoProv_" & indice.ToString) = p.Forma_pago.nombre & ": " & p.MonedaImporte
        Next

    End Sub
    Public Sub ColumnasRetenciones(ByRef grilla As DataGridView, ByRef r As DataRow, im As importeXmoneda)
        Dim indice As Integer = -1
        For Each p In im.lstOrdenPagoRetencion
            ' Retentions use indices from 1 up and share the colPagoProv_ columns with payments.
            indice = im.lstOrdenPagoRetencion.IndexOf(p) + 1
            If grilla.Columns("colPagoProv_" & indice.ToString) Is Nothing Then
                If cantidadPagos < indice Then
                    cantidadPagos = indice
                    table.Columns.Add("v_PagoProv_" & indice.ToString, GetType(String))
                    Dim c As New DataGridViewColumn
                    With c
                        .DataPropertyName = "v_PagoProv_" & indice.ToString
                        .HeaderText = ""
                        .Name = "colPagoProv_" & indice.ToString
                        .CellTemplate = grilla.Columns(0).CellTemplate
                        .AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                        .DefaultCellStyle = grilla.DefaultCellStyle
                    End With
                    grilla.Columns.Insert(grilla.Columns("colTotalAPagar").Index, c)
                End If
            End If
            ' Shows the retention name, the currency group's net amount and the amount retained.
            r.Item("v_PagoProv_" & indice.ToString) = p.v_RetencionNombre & " (Neto: $" & im.v_Neto & "): $" & p.importe_retenido
        Next

    End Sub
    Private Sub ActualizarTotalesGrilla(ByRef grilla As DataGridView)

    End Sub

    Public Function ActualizarSource(ByRef grilla As DataGridView, factLinPrecio As factura_linea_precio, Optional ByVal i As Integer = -1) As DataTable

    End Function

    Public Function ActualizarSource(ByRef grilla As DataGridView, i As Integer) As DataTable

    End Function

End Class
