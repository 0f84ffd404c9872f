Imports modEntities

''' <summary>The accounting of sales invoices and of their payments, on the session's transaction.</summary>
Public Class ClsVentaContable
    Inherits ClsMain

    ''' <summary>
    ''' Books, for the currency Mon, the sales invoice (the client's receivable against each line's servicio account) and
    ''' its payments in that currency (the payment form's account against the receivable).
    ''' </summary>
    Public Shared Sub VentaContable(Factura As factura, Mon As moneda, ClsVarSes As ClsVariablesSesion, lstPagos As List(Of pago))
        Dim conn = ClsVarSes.getConn
        Dim trn = ClsVarSes.gettrn
        Dim ctaDeudores = CInt(parametro.GetValor("CUENTA DEUDORES POR VENTAS", "11201", "Cuenta contable de los créditos por ventas a clientes."))
        Dim comprobante = Factura.vNroComprobanteContable
        Dim asiento As New List(Of libro_diario)
        For Each fl In Factura.lst_FacturaLinea.Where(Function(l) New moneda(l.moneda_id).TienenMismaBase(Mon))
            If fl.Servicio.cuenta_id = 0 Then Throw New Exception("El concepto de la línea """ & fl.descripcion & """ no tiene cuenta contable.")
            Dim importe = fl.precio * fl.cantidad
            asiento.Add(ClsCompraContable.Linea(ctaDeudores, importe, True, Factura.proceso_id, Factura.entidad_id, Mon.id, Factura.conciliado, comprobante))
            asiento.Add(ClsCompraContable.Linea(fl.Servicio.cuenta_id, importe, False, Factura.proceso_id, Factura.entidad_id, Mon.id, Factura.conciliado, comprobante))
        Next
        Factura.lst_Pago = Nothing
        For Each p In If(lstPagos, Factura.lst_Pago).Where(Function(x) x.Forma_pago.Moneda.TienenMismaBase(Mon))
            asiento.Add(ClsCompraContable.Linea(p.Forma_pago.cuenta_id, p.importe, True, Factura.proceso_id, Factura.entidad_id, Mon.id, Factura.conciliado, comprobante))
            asiento.Add(ClsCompraContable.Linea(ctaDeudores, p.importe, False, Factura.proceso_id, Factura.entidad_id, Mon.id, Factura.conciliado, comprobante))
        Next
        If asiento.Count = 0 Then Return
        If Factura.lst_Pago.Count > 0 Then ClsCompraContable.MarcarCaja(Factura.Proceso, ClsVarSes)
        libro_diario.AsientoContable(asiento, conn, trn)
    End Sub
End Class
