' Turns collections activity into supplier-side records. It builds a supplier advance order from a
' client payment, posts a receipt's accounting once per currency, and books collection commissions
' as a purchase invoice that is then paid. Each path assembles orden_pago, pago_prov or factura
' objects in memory and hands them to ClsLiquidacionProv or ClsCompraContable, writing through
' getConn and gettrn. The commission path shares the class's Factura field:
' CargarYPersistirFacturaDeProveedorPorComisiones sets it and GenerarOrdenPagoYConfirmar reads it,
' so they must run in that order. Option Compare Text makes literal comparisons such as tipo =
' "ANTICIPO" case-insensitive.
Option Compare Text

Imports modEntities
Imports modFunciones
Imports MySql.Data.MySqlClient


Partial Public Class ClsCobranzas
    Inherits ClsMain

#Region "Metodos de Persistencia"
    ''' <summary>
    ''' Either Factura or Recibo must be supplied. When both are given, Factura decides the
    ''' comprobante text, the client name, the link on pagoAnticipo and the conciliado flag.
    ''' </summary>
    Public Sub GenerarOrdenPagoProveedor(ByRef PagoCliente As pago, Optional ByRef Factura As factura = Nothing, Optional ByRef Recibo As recibo = Nothing)
        Dim ClsAplicacionRecibo As New ClsLiquidacionProv
        Dim ordenPago As New orden_pago
        ''    - Datos de la cuenta del Detalle de la Orden de Pago (prov_cuenta)
        Dim cuentaDescto As cuenta
        Dim ComprobantePtoVta As String = If(Factura IsNot Nothing, String.Format("{0}", Factura.v_PrefijoTipoNro), String.Format("{0}", Recibo.v_PrefijoTipoNro))
        Dim CteNombre As String = If(Factura IsNot Nothing, Factura.Cliente.ApeyNom, Recibo.Cliente.ApeyNom)
        With ordenPago
            .EstadoFila = "N"
            .empresa_id = ClsVariablesSesion.Instancia.Empresa.id
            .proveedor_id = PagoCliente.PagoCuenta.npProveedorDestinatario.id
            .proceso_id = 0
            ' Only the first branch point of sale tagged COMPROBANTE = REMITO is used. If none
            ' exists, pto_vta_id and nro_orden keep their defaults. The number comes from
            ' ReturnLastNro for that point of sale, passed through FuncUtiles.CerosAIzq with width
            ' 8.
            Dim lstPtoVta = ClsEnumerados.Instancia.lstPtoVtaSucursal.Where(Function(pv) pv.hasAdicional("COMPROBANTE", "REMITO")).ToList
            If lstPtoVta IsNot Nothing AndAlso lstPtoVta.Any Then
                .pto_vta_id = lstPtoVta.First().id
                .nro_orden = FuncUtiles.CerosAIzq(orden_pago.ReturnLastNro(lstPtoVta.First().id), 8, 0, True)
            End If
        End With

        ' Only this object's importe is read further down, where it sets the supplier payment
        ' amount.
        Dim pagoAnticipo As New pago
        With pagoAnticipo
            If Factura IsNot Nothing Then
                .factura_id = Factura.id
            Else
                .recibo_id = Recibo.id
            End If
            .importe = PagoCliente.importe
            .forma_pago_id = PagoCliente.forma_pago_id
            .proceso_id = 0
        End With

        ' Added to ordenPago.lst_PagoProv below, so the liquidation class receives it as part of
        ' the order.
        Dim Pago_prov_ As New pago_prov
        With Pago_prov_
            .orden_pago_id = ordenPago.id
            .forma_pago_id = PagoCliente.forma_pago_id
            .importe = pagoAnticipo.importe
            .fecha = PagoCliente.PagoCuenta.fechahora
            .cotizacion = 1
            .conciliado = If(Factura IsNot Nothing, Factura.conciliado, Recibo.conciliado)
        End With

        ' Ties the supplier payment back to the client's pago_cuenta through pago_cuenta_id. A
        ' banco_sucursal_cuenta_id of 0 means no bank account is attached.
        Dim pagoProvCta As New pago_prov_cuenta
        With pagoProvCta
            .pago_prov_id = Pago_prov_.id
            .fechahora = PagoCliente.PagoCuenta.fechahora
            .usuario_id = ClsVariablesSesion.Instancia.Usuario.id
            .nro_referencia = PagoCliente.PagoCuenta.nro_referencia
            .banco_sucursal_cuenta_id = 0
            .pago_cuenta_id = PagoCliente.PagoCuenta.id
        End With

        Pago_prov_.Pago_prov_cuenta = pagoProvCta

        ordenPago.lst_PagoProv.Add(Pago_prov_)

        Dim OrdenPagoLinea As New orden_pago_linea
        ' The ledger account is taken from the first ANTICIPO payment method whose aplicable
        ' mentions PROVEEDOR. When no such method exists, the line carries no cuenta_id
        ' additional.
        Dim lstCuenta = ClsEnumerados.Instancia.Formas_Pago.
                Where(Function(fp) fp.tipo = "ANTICIPO" And fp.aplicable.ToUpper.Contains("PROVEEDOR")).Select(Function(fp) fp.Cuenta).ToList
        cuentaDescto = New cuenta
        With OrdenPagoLinea
            .orden_id = ordenPago.id
            .descripcion = String.Format("Anticipo registrado en {0} - Cliente: {1}", ComprobantePtoVta, CteNombre)
            .importe = PagoCliente.importe
            If lstCuenta IsNot Nothing AndAlso lstCuenta.Any Then
                cuentaDescto = lstCuenta.First()
                .setAdicional("cuenta_id", cuentaDescto.id)
            End If
            .setAdicional("pago_prov_id", Pago_prov_.id)
            .setAdicional("moneda_id", PagoCliente.Forma_pago.moneda_id)
            ' The line is always flagged conciliado = 1, while the pago_prov above copies the flag
            ' from the source document.
            .setAdicional("conciliado", 1)
            .setAdicional("sucursal_id", ClsVariablesSesion.Instancia.Sucursal.id)
        End With

        ordenPago.lst_OrdenPagoLinea.Add(OrdenPagoLinea)

        ordenPago.npPagoCuentaId = PagoCliente.PagoCuenta.id

        ' Same sequence as GenerarOrdenPagoYConfirmar: save the order as pending, then confirm the
        ' liquidation.
        ClsAplicacionRecibo.OrdenPago = ordenPago
        ClsAplicacionRecibo.PreservarOrdenPagoPendiente(False, Date.MinValue)
        ClsAplicacionRecibo.ConfirmarLiquidacion(Nothing, Nothing, Date.MinValue, False, Date.MinValue)

        ' A positive id on the pago_prov_cuenta is the signal that the link row was saved. Only
        ' then is the client's pago_cuenta pointed at the new order and updated in the same
        ' transaction.
        If pagoProvCta.id > 0 Then
            PagoCliente.PagoCuenta.orden_pago_id = ordenPago.id
            PagoCliente.PagoCuenta.Update(getConn, gettrn)
        End If
    End Sub

    ''' <summary>
    ''' Saves the receipt and its process, stamps the process time, then calls PagoContable once for
    ''' each distinct currency id.
    ''' </summary>
    Public Sub GenerarContabilidadRemitoPendiente()
        Recibo.InsertUpdate(getConn, gettrn)
        Recibo.Proceso.InsertUpdate(getConn, gettrn)
        Recibo.Proceso.UpdateTimeStampNow(getConn, gettrn)

        Dim lstMonedas As New List(Of moneda)
        ' Currency id 1 is seeded first, so it is processed even when no payment or line uses it.
        lstMonedas.Add(New moneda(1))
        lstMonedas.AddRange(Recibo.lst_Pago.Select(Function(p) p.Forma_pago.Moneda).ToList)
        lstMonedas.AddRange(Recibo.lst_ReciboLinea.Select(Function(l) l.Moneda).ToList)
        ' Grouping by id keeps the first moneda object seen for each id, in order of first
        ' appearance. For example, ids 1, 2, 1, 3 give calls for 1, 2 and 3.
        For Each monedaItem In lstMonedas.GroupBy(Function(mo) mo.id, Function(id, b) New With {.id = id, .Group = b}).Select(Function(b) b.Group.First).ToList
            PagoContable(monedaItem)
        Next
    End Sub
#End Region
#Region "Rendiciones - Facturas por Comisiones de Cobranzas"
    ''' <summary>
    ''' An empty list does nothing. Any exception is appended to msj with the first receipt's user
    ''' instead of being rethrown, so the caller must inspect msj.
    ''' </summary>
    Public Sub DevengarComisiones(ByVal lstRecibos As List(Of recibo), ByRef msj As String, ByRef procesoIdOrdenPago As Integer)
        If lstRecibos.Any Then
            Try
                Dim ComisionTotalCobranza As Decimal = 0
                ' Each receipt contributes its user's commission on v_total. Users whose
                ' vComisionCobranza id is 0 contribute 0.
                ComisionTotalCobranza = lstRecibos.Select(Function(l) If(l.Usuario.vComisionCobranza.id <> 0, l.Usuario.vComisionCobranza.vTotalComision(l.v_total), 0)).Sum

                ' A zero total skips both the invoice and the payment order, leaving
                ' procesoIdOrdenPago unchanged. Both documents are issued to the first receipt's
                ' user, so the list is expected to belong to one collector.
                If ComisionTotalCobranza <> 0 Then
                    CargarYPersistirFacturaDeProveedorPorComisiones(lstRecibos.First.Usuario, ComisionTotalCobranza)
                    GenerarOrdenPagoYConfirmar(procesoIdOrdenPago)
                End If
            Catch ex As Exception
                msj &= $"Error {ex.Message} Devengar Comisiones: Comisión → {lstRecibos.First.Usuario.ApeyNom} - {lstRecibos.First.Usuario.vComisionCobranza.vStrNombreTipoValor} {vbNewLine}"
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds a purchase invoice of tipo "X" with a single line for service id 18, then persists
    ''' it. A missing service throws, and DevengarComisiones reports the error.
    ''' </summary>
    Private Sub CargarYPersistirFacturaDeProveedorPorComisiones(ByVal usuario As usuario, ByVal totalComision As Decimal)
        Factura = New factura
        With Factura
            .EstadoFila = "N"
            .fecha = ClsVariablesSesion.Instancia.FechaHoy
            .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
            .entidad_id = usuario.entidad_id
            .usuario_id = ClsVariablesSesion.Instancia.Usuario.id
            .conciliado = False
            .tipo_factura = "COMPRA"
            .tipo = "X"
            ' Because conciliado was set to False just above, the prefix is "2". It is followed by
            ' the branch number at width 3, a dash, and the next entity number at width 8.
            .nro_factura = IIf(.conciliado, "0", "2") & FuncUtiles.CerosAIzq(ClsVariablesSesion.Instancia.Sucursal.nro, 3, "0", True) & "-" &
                FuncUtiles.CerosAIzq(.ReturnLastNroEntidad, 8, "0", True)
            .observacion = "Factura de Comisión por Rendición de Cobranzas de Contratos"

            .vMonedaCargaIdAdic = 1

            Dim factL As New factura_linea
            With factL
                If ClsEnumerados.Instancia.lstServicio.Exists(Function(c) c.id = 18) Then
                    .Servicio = ClsEnumerados.Instancia.lstServicio.Find(Function(c) c.id = 18)
                    .servicio_id = .Servicio.id
                    .descripcion = .Servicio.descripcion
                    .cantidad = 1
                    .iva = 0
                    .precio = totalComision
                    ' The line price is the whole commission in the first currency of lst_Moneda.
                    .moneda_id = ClsEnumerados.Instancia.lst_Moneda.First.id
                    .Moneda = ClsEnumerados.Instancia.lst_Moneda.First
                    .Factura = Factura
                Else
                    Throw New Exception("No existe el servicio para Comisiones.")
                End If
            End With

            .lst_FacturaLinea.Add(factL)
        End With

        PersistirFacturaDeProveedorPorComisiones()
    End Sub

    ''' <summary>
    ''' Order matters: the process is inserted first to obtain proceso_id, then the invoice to
    ''' obtain its id, then each line with that factura_id. Lines marked "D" are skipped.
    ''' </summary>
    Private Sub PersistirFacturaDeProveedorPorComisiones()
        Dim mon As moneda
        With Factura
            .proceso_id = (New proceso("REGISTRO FACTURA COMPRA", "", Date.MinValue, "") With {.fecha_operacion = Factura.fecha}).Insert(getConn, gettrn)

            .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
            .usuario_id = ClsVariablesSesion.Instancia.Usuario.id
            .id = .Insert(getConn, gettrn)

            For Each l In .lst_FacturaLinea.Where(Function(c) c.EstadoFila <> "D").ToList
                l.factura_id = .id
                l.moneda_id = ClsEnumerados.Instancia.lst_Moneda.First.id
                l.InsertUpdate(getConn, gettrn)
            Next
        End With

        mon = New moneda
        mon = ClsEnumerados.Instancia.lst_Moneda.First

        ' Posts the purchase entries in the first listed currency. GenerarOrdenPagoYConfirmar
        ' later reads the resulting Factura.Proceso.lstLibroDiario.
        ClsCompraContable.CompraContable_nueva(Factura, mon, ClsVariablesSesion.Instancia)
    End Sub

    Private Sub GenerarOrdenPagoYConfirmar(ByRef procIdOrdenPago As Integer)
        Dim ClsLiqRemit As New ClsLiquidacionProv
        ClsLiqRemit.OrdenPago.EstadoFila = "N"
        Dim CuentaMadProv As Integer = ClsCompraContable.CuentaMadreProveedor.id

        ' Selects only the invoice's journal entries on the supplier parent account. Each entry's
        ' full credit amount is then marked as the amount to pay.
        ClsLiqRemit.lstLibroDiarioSel = Factura.Proceso.lstLibroDiario.Where(Function(c) c.cuenta_id = CuentaMadProv).ToList
        For Each itm In ClsLiqRemit.lstLibroDiarioSel
            itm.vImporteModificado = itm.v_ImporteAcreedor
        Next
        ClsLiqRemit.CrearOrdenPagoSeleccion()
        With ClsLiqRemit.OrdenPago
            ' The supplier is the invoice entity's first proveedor with vBaja = 0.
            .proveedor_id = Factura.Entidad.lst_Proveedor.Find(Function(x) x.vBaja = 0).id
            .fechahora = ClsVariablesSesion.Instancia.FechaHora

            .observaciones = "Pago por Comisiones"
            ' An active point of sale tagged COMPROBANTE = RENDICION COMISIONES is required.
            ' Otherwise this throws, and DevengarComisiones catches it.
            If ClsEnumerados.Instancia.lstPtoVtaSucursal.Exists(Function(x As pto_vta) x.v_Baja = 0 AndAlso x.hasAdicional("COMPROBANTE", "RENDICION COMISIONES")) Then
                .PtoVta = ClsEnumerados.Instancia.lstPtoVtaSucursal.First(Function(x) x.v_Baja = 0 AndAlso x.hasAdicional("COMPROBANTE", "RENDICION COMISIONES"))
                .pto_vta_id = .PtoVta.id
            Else
                Throw New Exception("No existe Punto de Venta configurado para Generar el Pago por Comision.")
            End If

            .nro_orden = FuncUtiles.CerosAIzq(orden_pago.ReturnLastNro(.pto_vta_id), 8, 0, True)

            ' The whole invoice total is paid as a single EFECTIVO payment dated FechaHoy.
            Dim Ppr = New pago_prov
            With Ppr
                .EstadoFila = "N"
                .Forma_pago = ClsEnumerados.Instancia.Formas_Pago.Find(Function(x As forma_pago) x.tipo = "EFECTIVO")
                .forma_pago_id = .Forma_pago.id
                .fecha = FechaHoy
                .conciliado = False
                .importe = Factura.v_TotalFactura
            End With

            ClsLiqRemit.OrdenPago.lst_PagoProv.Add(Ppr)
            ClsLiqRemit.lstLibroDiario = ClsLiqRemit.lstLibroDiarioSel
            ClsLiqRemit.PreservarOrdenPagoPendiente(False, Date.MinValue)

            ' Confirmation runs only when the order carries at least one payment or retention
            ' after the pending save.
            If .lst_PagoProv.Count > 0 Or .lst_OrdenPagoRetencion.Count > 0 Then
                ClsLiqRemit.ConfirmarLiquidacion(Nothing, Nothing, Date.MinValue, False, Date.MinValue)
            End If

            ' The order's process id is returned to the caller through the ByRef parameter.
            procIdOrdenPago = ClsLiqRemit.OrdenPago.proceso_id
        End With
    End Sub
#End Region

End Class
