Imports modEntities

''' <summary>The accounting of purchase invoices and of their payment, on the session's transaction.</summary>
Public Class ClsCompraContable
    Inherits ClsMain

    ''' <summary>The payable account of the suppliers in the currency's base: a child of "MADRE CUENTAS A PAGAR".</summary>
    Public Shared Function CuentaAPagar(mon As moneda) As cuenta
        Dim madre = CInt(parametro.GetValor("MADRE CUENTAS A PAGAR", "21100000", "El parametro debe ser la cuenta madre de la o las cuentas por pagar de proveedores"))
        Dim c = ClsEnumerados.Instancia.Cuentas.Find(Function(x) x.madre_id = madre AndAlso MonedaDe(x).TienenMismaBase(mon))
        If c Is Nothing Then Throw New Exception(String.Format("No se encontró la cuenta a pagar a proveedores para la moneda {0}.", mon.nombre))
        Return c
    End Function

    ''' <summary>The currency of an account; one without currency is in pesos.</summary>
    Friend Shared Function MonedaDe(c As cuenta) As moneda
        Return If(c.moneda_id = 0, New moneda(1), c.Moneda)
    End Function

    ''' <summary>A journal line with the amount on its side: a negative debit is a credit and the other way round.</summary>
    Friend Shared Function Linea(cuenta_id As Integer, importe As Decimal, esDebe As Boolean, proceso_id As Integer, entidad_id As Integer,
                                 moneda_id As Integer, conciliado As Boolean, comprobante As String) As libro_diario
        If importe < 0 Then
            importe = -importe
            esDebe = Not esDebe
        End If
        Return New libro_diario(cuenta_id, If(esDebe, importe, 0D), If(esDebe, 0D, importe), conciliado, ClsMain.FechaHoy, proceso_id,
                                entidad_id, moneda_id, True, comprobante)
    End Function

    ''' <summary>
    ''' Books, for the currency Mon (the invoice lines whose currency shares its base), the purchase
    ''' invoice (expense of each line's gasto against the supplier's payable account) and, when an
    ''' order is given, its payments in that currency (payable against the payment form's account).
    ''' </summary>
    Public Shared Sub CompraContableAzul(Factura As factura, Mon As moneda, lstMonedas As List(Of moneda), ClsVarSes As ClsVariablesSesion,
                                         soloFactura As Boolean, OrdenPago As orden_pago, lstFormasPago As List(Of forma_pago),
                                         conRetenciones As Boolean, conImpuestos As Boolean, cuotas As Integer)
        Dim conn = ClsVarSes.getConn
        Dim trn = ClsVarSes.gettrn
        Dim ctaPagar = CuentaAPagar(Mon)
        Dim comprobante = "FACTURA " & Factura.tipo & " " & Factura.nro_factura
        Dim asiento As New List(Of libro_diario)
        For Each fl In Factura.lst_FacturaLinea.Where(Function(l) New moneda(l.moneda_id).TienenMismaBase(Mon))
            Dim gasto = ClsEnumerados.Instancia.lst_Gasto_tipo.Find(Function(g) g.id = fl.gasto_tipo_id)
            If gasto Is Nothing OrElse gasto.cuenta_id = 0 Then Throw New Exception("El gasto de la línea """ & fl.descripcion & """ no tiene cuenta contable.")
            Dim importe = fl.precio * fl.cantidad
            asiento.Add(Linea(gasto.cuenta_id, importe, True, Factura.proceso_id, If(fl.entidad_id > 0, fl.entidad_id, Factura.entidad_id), Mon.id, Factura.conciliado, comprobante))
            asiento.Add(Linea(ctaPagar.id, importe, False, Factura.proceso_id, Factura.entidad_id, Mon.id, Factura.conciliado, comprobante))
        Next
        If asiento.Count > 0 Then libro_diario.AsientoContable(asiento, conn, trn)
        If soloFactura OrElse OrdenPago Is Nothing OrElse OrdenPago.id = 0 Then Return

        ' The payment: what the order paid in this currency leaves the payment form's account.
        OrdenPago.lst_PagoProv = Nothing
        Dim pagos As New List(Of libro_diario)
        For Each pp In OrdenPago.lst_PagoProv.Where(Function(p) p.Forma_pago.Moneda.TienenMismaBase(Mon))
            If lstFormasPago IsNot Nothing AndAlso Not lstFormasPago.Exists(Function(f) f.id = pp.forma_pago_id) Then Continue For
            Dim proc = If(pp.proceso_id > 0, pp.proceso_id, OrdenPago.proceso_id)
            pagos.Add(Linea(ctaPagar.id, pp.importe, True, proc, Factura.entidad_id, Mon.id, Factura.conciliado, "O.P. " & OrdenPago.nro_orden))
            pagos.Add(Linea(pp.Forma_pago.cuenta_id, pp.importe, False, proc, Factura.entidad_id, Mon.id, Factura.conciliado, "O.P. " & OrdenPago.nro_orden))
        Next
        If pagos.Count > 0 Then
            MarcarCaja(OrdenPago.Proceso, ClsVarSes)
            libro_diario.AsientoContable(pagos, conn, trn)
        End If
    End Sub

    ''' <summary>A process that moves cash belongs to the session's open register (its balance is kept by caja).</summary>
    Friend Shared Sub MarcarCaja(proc As proceso, ClsVarSes As ClsVariablesSesion)
        If proc.id = 0 OrElse proc.caja_operacion_id > 0 OrElse ClsVarSes.CajaOperacion.id = 0 Then Return
        proc.caja_operacion_id = ClsVarSes.CajaOperacion.id
        proc.Update(ClsVarSes.getConn, ClsVarSes.gettrn)
    End Sub

    ''' <summary>The account the suppliers' invoices in pesos are owed on.</summary>
    Public Shared ReadOnly Property CuentaMadreProveedor As cuenta
        Get
            Return CuentaAPagar(New moneda(1))
        End Get
    End Property

    ''' <summary>
    ''' Books a purchase invoice of services in the currency Mon: each line's service account is
    ''' debited and the supplier's payable account credited, on the session's transaction.
    ''' </summary>
    Public Shared Sub CompraContable_nueva(Factura As factura, Mon As moneda, ClsVarSes As ClsVariablesSesion)
        Dim ctaPagar = CuentaAPagar(Mon)
        Dim comprobante = "FACTURA " & Factura.tipo & " " & Factura.nro_factura
        Dim asiento As New List(Of libro_diario)
        For Each fl In Factura.lst_FacturaLinea.Where(Function(l) l.EstadoFila <> "D"c)
            Dim importe = fl.precio * fl.cantidad
            asiento.Add(Linea(fl.Servicio.cuenta_id, importe, True, Factura.proceso_id, Factura.entidad_id, Mon.id, Factura.conciliado, comprobante))
            asiento.Add(Linea(ctaPagar.id, importe, False, Factura.proceso_id, Factura.entidad_id, Mon.id, Factura.conciliado, comprobante))
        Next
        If asiento.Count > 0 Then libro_diario.AsientoContable(asiento, ClsVarSes.getConn, ClsVarSes.gettrn)
    End Sub
End Class
