Imports modEntities

''' <summary>The liquidation of a supplier's payment order: its accounting and its confirmation.</summary>
Public Class ClsLiquidacionProv
    Inherits ClsMain

    Private _OrdenPago As orden_pago
    Public Property OrdenPago As orden_pago
        Get
            If _OrdenPago Is Nothing Then _OrdenPago = New orden_pago
            Return _OrdenPago
        End Get
        Set(value As orden_pago)
            _OrdenPago = value
        End Set
    End Property

    ''' <summary>
    ''' Books the order's payments in the currency's base: each advance (pago_prov_proceso) is
    ''' debited to its account and the payment form's account is credited; a payment with no
    ''' advance is debited to the supplier's payable account.
    ''' </summary>
    Public Sub ContableLiquidacion(Mon As moneda, conAnticipos As Boolean, conciliado As Boolean)
        Dim entidad_id = OrdenPago.Proveedor.entidad_id
        Dim comprobante = "O.P. " & OrdenPago.vNroOrden
        Dim asiento As New List(Of libro_diario)
        OrdenPago.lst_PagoProv = Nothing
        For Each pp In OrdenPago.lst_PagoProv.Where(Function(p) p.Forma_pago.Moneda.TienenMismaBase(Mon))
            Dim anticipos = If(conAnticipos, pp.lst_PagoProvProceso.FindAll(Function(a) a.cuenta_id > 0), New List(Of pago_prov_proceso))
            If anticipos.Count > 0 Then
                For Each a In anticipos
                    asiento.Add(ClsCompraContable.Linea(a.cuenta_id, a.importe, True, OrdenPago.proceso_id, entidad_id, Mon.id, conciliado, comprobante))
                Next
            Else
                asiento.Add(ClsCompraContable.Linea(ClsCompraContable.CuentaAPagar(Mon).id, pp.importe, True, OrdenPago.proceso_id, entidad_id, Mon.id, conciliado, comprobante))
            End If
            asiento.Add(ClsCompraContable.Linea(pp.Forma_pago.cuenta_id, pp.importe, False, OrdenPago.proceso_id, entidad_id, Mon.id, conciliado, comprobante))
        Next
        If asiento.Count = 0 Then Return
        ClsCompraContable.MarcarCaja(OrdenPago.Proceso, ClsVariablesSesion.Instancia)
        libro_diario.AsientoContable(asiento, getConn, gettrn)
    End Sub

    ''' <summary>
    ''' Confirms the order at fecha (now when not given): the payments (the order's when Nothing)
    ''' join the order's process and the order is saved confirmed.
    ''' </summary>
    Public Sub ConfirmarLiquidacion(lstPagoProv As List(Of pago_prov), lstLibroDiario As List(Of libro_diario), fecha As DateTime,
                                    conAnticipos As Boolean, vencimiento As Date)
        OrdenPago.confirmado = If(fecha <= #1/1/1900#, FechaHora, fecha)
        For Each pp In If(lstPagoProv, OrdenPago.lst_PagoProv)
            If pp.proceso_id = 0 Then
                pp.proceso_id = OrdenPago.proceso_id
                pp.Update(getConn, gettrn)
            End If
        Next
        OrdenPago.Update(getConn, gettrn)
    End Sub
End Class
