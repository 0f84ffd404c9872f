''' <summary>The card coupon of a payment.</summary>
Public Class pago_tarjeta
    Inherits ClsEntidadBase(Of pago_tarjeta)

    Public Property pago_id As Integer
    Public Property fecha As Date
    Public Property vencimiento As Date
    Public Property pago_tarjeta_id As Integer
    Public Property cuotas As Integer
    Public Property cupon As Integer
    Public Property tarjeta_cobro_id As Integer
    Public Property tarjeta_banco_id As Integer
    Public Property tarjeta_promocion_id As Integer
    Public Property lote_id As Integer
    Public Property porcentaje_banco As Decimal
    Public Property porcentaje_comercio As Decimal
    Public Property porcentaje_tarjeta As Decimal
    Public Property tope_cliente As Decimal

    ''' <summary>The adicionales key that keeps the posnet the coupon was taken on.</summary>
    Public Shared ReadOnly Property vNombreAdicPosnetId As String = "posnet_id"

    Private _Pago As pago
    Public Property Pago As pago
        Get
            Return Navegar(_Pago, pago_id)
        End Get
        Set(value As pago)
            _Pago = value
        End Set
    End Property

    Private _Pago_Tarjeta As pago_tarjeta
    Public Property Pago_Tarjeta As pago_tarjeta
        Get
            Return Navegar(_Pago_Tarjeta, pago_tarjeta_id)
        End Get
        Set(value As pago_tarjeta)
            _Pago_Tarjeta = value
        End Set
    End Property

    Private _Tarjeta_Cobro As tarjeta_cobro
    Public Property Tarjeta_Cobro As tarjeta_cobro
        Get
            Return Navegar(_Tarjeta_Cobro, tarjeta_cobro_id)
        End Get
        Set(value As tarjeta_cobro)
            _Tarjeta_Cobro = value
        End Set
    End Property

    Private _Tarjeta_Banco As tarjeta_banco
    Public Property Tarjeta_Banco As tarjeta_banco
        Get
            Return Navegar(_Tarjeta_Banco, tarjeta_banco_id)
        End Get
        Set(value As tarjeta_banco)
            _Tarjeta_Banco = value
        End Set
    End Property

    Private _Tarjeta_Promocion As tarjeta_promocion
    Public Property Tarjeta_Promocion As tarjeta_promocion
        Get
            Return Navegar(_Tarjeta_Promocion, tarjeta_promocion_id)
        End Get
        Set(value As tarjeta_promocion)
            _Tarjeta_Promocion = value
        End Set
    End Property

    Public ReadOnly Property v_Promocion As tarjeta_promocion
        Get
            Return Tarjeta_Promocion
        End Get
    End Property

    Private _Lote_ As lote
    Public Property Lote_ As lote
        Get
            Return Navegar(_Lote_, lote_id)
        End Get
        Set(value As lote)
            _Lote_ = value
        End Set
    End Property

    ''' <summary>The lot number.</summary>
    Public ReadOnly Property lote As Integer
        Get
            Return Lote_.nro_lote
        End Get
    End Property

    Private _lst_MovimientoComprobante As List(Of movimiento_comprobante)
    Public Property lst_MovimientoComprobante As List(Of movimiento_comprobante)
        Get
            Return Listar(_lst_MovimientoComprobante, "pago_tarjeta_id")
        End Get
        Set(value As List(Of movimiento_comprobante))
            _lst_MovimientoComprobante = value
        End Set
    End Property

    Private _lst_TarjetaCuponGastos As List(Of tarjeta_cupon_gasto)
    Public Property lst_TarjetaCuponGastos As List(Of tarjeta_cupon_gasto)
        Get
            Return Listar(_lst_TarjetaCuponGastos, "pago_tarjeta_id")
        End Get
        Set(value As List(Of tarjeta_cupon_gasto))
            _lst_TarjetaCuponGastos = value
        End Set
    End Property

    Public ReadOnly Property vUltimoMovimiento As movimiento_comprobante
        Get
            Return If(lst_MovimientoComprobante.OrderBy(Function(m) m.id).LastOrDefault(), New movimiento_comprobante)
        End Get
    End Property

    ''' <summary>The day the card company pays the coupon: its date plus the plan's days.</summary>
    Public ReadOnly Property FechadeCobro As Date
        Get
            Return fecha.AddDays(Tarjeta_Cobro.dias_cobro)
        End Get
    End Property

    Public ReadOnly Property v_cuponLote As String
        Get
            Return cupon & " / " & Lote_.nro_lote
        End Get
    End Property

    Public ReadOnly Property vConciliado As Boolean
        Get
            Return Pago.conciliado
        End Get
    End Property

    Public Function vEnCarteraCaja(caja_id As Integer) As Boolean
        Return Escalar(SqlEnCartera("pago_tarjeta_id", True), getConn, id, caja_id) IsNot Nothing
    End Function

    Public ReadOnly Property v_EnSucursal As Boolean
        Get
            Return Escalar(SqlEnCartera("pago_tarjeta_id", False), getConn, id, ClsVariablesSesion.Instancia.Sucursal.id) IsNot Nothing
        End Get
    End Property

    ''' <summary>Loads into this object the coupon with that number in that lot (leaves it empty when none).</summary>
    Public Sub FillByCupon(loteId As Integer, cupon As Integer, conn As MySql.Data.MySqlClient.MySqlConnection)
        Dim fila = Consulta("SELECT * FROM pago_tarjeta WHERE lote_id = @p0 AND cupon = @p1 ORDER BY id LIMIT 1", conn, loteId, cupon).FirstOrDefault()
        If fila IsNot Nothing Then Fill(fila.id, conn)
    End Sub

    ''' <summary>
    ''' Coupons taken between desde and hasta (MinValue: no limit) of a card and merchant (0: any).
    ''' enCartera keeps those whose last movement is an INGRESO in this branch; soloNoConciliados those
    ''' of unreconciled receipts or invoices; noTransferidos those never moved by a transfer; cajaId
    ''' (when not 0) those whose last movement is in that register. The two arguments after
    ''' noTransferidos come False from every caller and do not filter.
    ''' </summary>
    Public Shared Function FillListByParameters(conn As MySql.Data.MySqlClient.MySqlConnection, desde As Date, hasta As Date, tarjeta_id As Integer,
                                                tarjeta_comercio_id As Integer, enCartera As Boolean, soloNoConciliados As Boolean,
                                                noTransferidos As Boolean, sinUso1 As Boolean, sinUso2 As Boolean,
                                                cajaId As Integer, soloConciliados As Boolean) As List(Of pago_tarjeta)
        Dim sql = "SELECT pt.* FROM pago_tarjeta pt JOIN pago p ON p.id = pt.pago_id " &
                  "LEFT JOIN recibo r ON r.id = p.recibo_id LEFT JOIN factura f ON f.id = p.factura_id " &
                  "JOIN tarjeta_cobro tc ON tc.id = pt.tarjeta_cobro_id " &
                  "WHERE (@p0 IS NULL OR pt.fecha >= @p0) AND (@p1 IS NULL OR pt.fecha < DATE_ADD(@p1, INTERVAL 1 DAY)) " &
                  "AND (@p2 = 0 OR tc.tarjeta_id = @p2) " &
                  "AND (@p3 = 0 OR EXISTS (SELECT 1 FROM lote lo JOIN tarjeta_comercio_posnet tcp ON tcp.posnet_id = lo.posnet_id WHERE lo.id = pt.lote_id AND tcp.tarjeta_comercio_id = @p3)) " &
                  "AND (@p4 = 0 OR COALESCE(r.conciliado, f.conciliado, 0) = 0) " &
                  "AND (@p5 = 0 OR COALESCE(r.conciliado, f.conciliado, 0) = 1) " &
                  "AND (@p6 = 0 OR NOT EXISTS (SELECT 1 FROM transferencia_linea tl WHERE tl.pago_tarjeta_id = pt.id)) " &
                  "AND (@p7 = 0 OR EXISTS (" & SqlEnCartera("pago_tarjeta_id", False).Replace("@p0", "pt.id").Replace("@p1", "@p8") & ")) " &
                  "AND (@p9 = 0 OR EXISTS (" & SqlEnCartera("pago_tarjeta_id", True).Replace("@p0", "pt.id").Replace("@p1", "@p9") & ")) " &
                  "ORDER BY pt.fecha, pt.id"
        Return Consulta(sql, conn, FechaFiltro(desde), FechaFiltro(hasta), tarjeta_id, tarjeta_comercio_id, soloNoConciliados, soloConciliados, noTransferidos,
                        enCartera, ClsVariablesSesion.Instancia.Sucursal.id, cajaId)
    End Function
End Class
