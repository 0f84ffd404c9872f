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

    Private _lstLibroDiarioSel As List(Of libro_diario)
    ''' <summary>The entries the order pays (each for its vImporteModificado).</summary>
    Public Property lstLibroDiarioSel As List(Of libro_diario)
        Get
            If _lstLibroDiarioSel Is Nothing Then _lstLibroDiarioSel = New List(Of libro_diario)
            Return _lstLibroDiarioSel
        End Get
        Set(value As List(Of libro_diario))
            _lstLibroDiarioSel = value
        End Set
    End Property

    Private _lstLibroDiario As List(Of libro_diario)
    Public Property lstLibroDiario As List(Of libro_diario)
        Get
            If _lstLibroDiario Is Nothing Then _lstLibroDiario = New List(Of libro_diario)
            Return _lstLibroDiario
        End Get
        Set(value As List(Of libro_diario))
            _lstLibroDiario = value
        End Set
    End Property

    ''' <summary>One order line per selected entry, for the amount chosen to pay.</summary>
    Public Sub CrearOrdenPagoSeleccion()
        OrdenPago.empresa_id = ClsVariablesSesion.Instancia.Empresa.id
        For Each ld In lstLibroDiarioSel
            OrdenPago.lst_OrdenPagoLinea.Add(New orden_pago_linea With {.libro_diario_id = ld.id, .cuenta_id = ld.cuenta_id, .factura_id = ld.factura_id,
                                                                        .descripcion = ld.comprobante, .importe = ld.vImporteModificado, .fecha = ld.vencimiento})
        Next
    End Sub

    ''' <summary>
    ''' Saves the order, not confirmed yet, on the open transaction: its process, the order, its
    ''' lines and its payments (with their account detail).
    ''' </summary>
    Public Sub PreservarOrdenPagoPendiente(conAnticipos As Boolean, fecha As Date)
        With OrdenPago
            If .fechahora <= #1/1/1900# Then .fechahora = If(fecha > #1/1/1900#, fecha, FechaHora)
            If .usuario_id = 0 Then .usuario_id = ClsVariablesSesion.Instancia.Usuario.id
            If .proceso_id = 0 Then .proceso_id = New proceso("ORDEN PAGO", .nro_orden, .fechahora, .observaciones).Insert(getConn, gettrn)
            .Proceso = Nothing
            .InsertUpdate(getConn, gettrn)
            For Each l In .lst_OrdenPagoLinea
                l.orden_pago_id = .id
                l.InsertUpdate(getConn, gettrn)
            Next
            For Each pp In .lst_PagoProv
                pp.orden_pago_id = .id
                If pp.fecha <= #1/1/1900# Then pp.fecha = .fechahora
                pp.InsertUpdate(getConn, gettrn)
                If pp.Pago_prov_cuenta.banco_sucursal_cuenta_id > 0 OrElse pp.Pago_prov_cuenta.pago_cuenta_id > 0 Then
                    pp.Pago_prov_cuenta.pago_prov_id = pp.id
                    pp.Pago_prov_cuenta.InsertUpdate(getConn, gettrn)
                End If
            Next
        End With
    End Sub

    ''' <summary>Voids the order: its entries are reversed in an ANULACION ORDEN PAGO process, kept in adicional anulado.</summary>
    Public Sub AnularOrdenDePago()
        Dim anulacion As New proceso("ANULACION ORDEN PAGO", OrdenPago.nro_orden, FechaHora, "Anulación de la orden " & OrdenPago.nro_orden)
        anulacion.Insert(getConn, gettrn)
        For Each ld In libro_diario.FillListByProceso(OrdenPago.proceso_id, getConn)
            ld.id = 0
            ld.debe = -ld.debe
            ld.haber = -ld.haber
            ld.proceso_id = anulacion.id
            ld.Insert(getConn, gettrn)
        Next
        OrdenPago.setAdicional("anulado", anulacion.id)
        OrdenPago.Update(getConn, gettrn)
    End Sub

    ''' <summary>Deletes the order with its payments, lines, entries and process.</summary>
    Public Sub EliminarOrdenPagoProv(op As orden_pago)
        For Each pp In op.lst_PagoProv
            pp.Pago_prov_cuenta.Delete(getConn, gettrn)
            pp.Delete(getConn, gettrn)
        Next
        For Each l In op.lst_OrdenPagoLinea
            l.Delete(getConn, gettrn)
        Next
        For Each ld In libro_diario.FillListByProceso(op.proceso_id, getConn)
            ld.Delete(getConn, gettrn)
        Next
        op.Delete(getConn, gettrn)
        op.Proceso.Delete(getConn, gettrn)
    End Sub
End Class
