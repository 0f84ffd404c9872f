' Computes a withholding for a supplier's payment order, set against what that supplier was
' already paid and had withheld from get_FirstDay() through FechaHoy. CalculosIniciales loads that
' period's orders and retentions for OrdenPago.proveedor_id, attaches lines, retentions and
' invoices to each order, and stores the totals in pagosMes and retenMes. CalcularRetencion reads
' those two fields, so it must run after CalculosIniciales for the same supplier or it works from
' zeros. Option Compare Text makes the "SI" checks ignore case.
Option Compare Text

Imports modEntities

Public Class ClsRetenciones
    Inherits ClsMain

    Private _OrdenPago As orden_pago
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

    Private _OrdenPagoRetencion As orden_pago_retencion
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

    Private _lstOrdenPago As List(Of orden_pago)
    Public Property lstOrdenPago As List(Of orden_pago)
        Get
            If _lstOrdenPago Is Nothing Then
                _lstOrdenPago = New List(Of orden_pago)
            End If
            Return _lstOrdenPago
        End Get
        Set(value As List(Of orden_pago))
            _lstOrdenPago = value
        End Set
    End Property

    Private _lstOrdenPagoRetencion As List(Of orden_pago_retencion)
    Public Property lstOrdenPagoRetencion As List(Of orden_pago_retencion)
        Get
            If _lstOrdenPagoRetencion Is Nothing Then
                _lstOrdenPagoRetencion = New List(Of orden_pago_retencion)
            End If
            Return _lstOrdenPagoRetencion
        End Get
        Set(value As List(Of orden_pago_retencion))
            _lstOrdenPagoRetencion = value
        End Set
    End Property

    Private _lstOrdenPagoRetencionOtras As List(Of orden_pago_retencion)
    Public Property lstOrdenPagoRetencionOtras As List(Of orden_pago_retencion)
        Get
            If _lstOrdenPagoRetencionOtras Is Nothing Then
                _lstOrdenPagoRetencionOtras = New List(Of orden_pago_retencion)
            End If
            Return _lstOrdenPagoRetencionOtras
        End Get
        Set(value As List(Of orden_pago_retencion))
            _lstOrdenPagoRetencionOtras = value
        End Set
    End Property

    Private _lstRetencion As List(Of retencion)
    Public Property lstRetencion As List(Of retencion)
        Get
            If _lstRetencion Is Nothing Then
                _lstRetencion = New List(Of retencion)
            End If
            Return _lstRetencion
        End Get
        Set(value As List(Of retencion))
            _lstRetencion = value
        End Set
    End Property

    ''' <summary>
    ''' These totals are shared by both methods. retenMes is added into pagosMes, so pagosMes is the
    ''' net paid plus the amount withheld.
    ''' </summary>
    Dim pagosMes As Decimal = 0
    Dim retenMes As Decimal = 0

    Public Sub CalculosIniciales()
        lstOrdenPago = orden_pago.FillListByFilter(getConn, "", proveedor_id:=OrdenPago.proveedor_id, desde:=get_FirstDay(), hasta:=FechaHoy)
        lstOrdenPagoRetencion = orden_pago_retencion.FillListByFilter(getConn, get_FirstDay(), FechaHoy, OrdenPago.proveedor_id)
        retenMes = lstOrdenPagoRetencion.Sum(Function(x) x.importe_retenido)
        ' Lines and retentions are fetched once for all order ids and then split per order in the
        ' loop below, rather than queried order by order.
        Dim listOpPagoLineas As List(Of orden_pago_linea) = orden_pago_linea.FillListByOrdenPagoIds(lstOrdenPago.Select(Function(y) y.id).Distinct.ToList, getConn)
        Dim listOpRetenciones As List(Of orden_pago_retencion) = orden_pago_retencion.FillListByOrdenPagoIds(lstOrdenPago.Select(Function(y) y.id).Distinct.ToList, getConn)
        ' Invoices are loaded the same way, once for every distinct factura_id on the lines, and
        ' get their relations before being attached.
        Dim lstFactura As List(Of factura) = factura.FillListByIds(listOpPagoLineas.Select(Function(x) x.factura_id).Distinct.ToList, getConn)
        factura.CargarRelaciones(lstFactura)
        For Each op As orden_pago In lstOrdenPago
            op.lst_OrdenPagoLinea = listOpPagoLineas.FindAll(Function(x) x.orden_pago_id = op.id)
            Dim retencionesOp = listOpRetenciones.FindAll(Function(x) x.orden_pago_id = op.id)
            If retencionesOp IsNot Nothing Then
                op.lst_OrdenPagoRetencion = retencionesOp
            Else
                op.lst_OrdenPagoRetencion = New List(Of orden_pago_retencion)
            End If
            For Each op_lin As orden_pago_linea In op.lst_OrdenPagoLinea
                If op_lin.factura_id > 0 Then
                    op_lin.Factura = lstFactura.Find(Function(x) x.id = op_lin.factura_id)
                End If
            Next
        Next
        pagosMes = lstOrdenPago.Sum(Function(x) x.v_totalNeto) + retenMes
    End Sub

    Public Function CalcularRetencion(Optional ByVal neto As Decimal = 0) As Decimal
        Dim m As orden_pago_retencion = OrdenPagoRetencion
        Dim retencion As Decimal = 0
        ' Suppliers with condimpgan "SI" use the inscripto rate and minimum, all others the
        ' noinscripto ones. m.Retencion must be loaded.
        Dim pc As Decimal = IIf(OrdenPago.Proveedor.condimpgan = "SI", m.Retencion.porc_inscripto, m.Retencion.porc_noinscripto)
        Dim mn As Decimal = IIf(OrdenPago.Proveedor.condimpgan = "SI", m.Retencion.minimo_inscripto, m.Retencion.minimo_noinscripto)

        ' A neto of 0 or less keeps the importe_neto already on the retention.
        If neto > 0 Then m.importe_neto = neto

        ' Example: pagosMes 150000, importe_neto 50000, monto_noretencion 100000, pc 2 and
        ' retenMes 1000 give (200000 - 100000) * 2 / 100 - 1000 = 1000. Only the part above the
        ' exempt amount is taxed, less what was already withheld.
        If OrdenPago.Proveedor.condimpgan = "SI" AndAlso m.Retencion.monto_noretencion > 0 Then
            retencion = (((pagosMes + m.importe_neto) - m.Retencion.monto_noretencion) * pc / 100) - (retenMes)
        Else
            ' Otherwise the rate applies to this payment alone: 10000 at 6 gives 600.
            retencion = m.importe_neto * pc / 100
        End If
        ' A result under the minimum returns 0, such as 1000 against a minimum of 1200. A negative
        ' result also gives 0 whenever the minimum is not negative.
        Return If(retencion < mn, 0, retencion)
    End Function
End Class
