''' <summary>A payment plan of a card: instalments (cuota) and surcharge percentage (recargo).</summary>
Public Class tarjeta_cobro
    Inherits ClsEntidadBase(Of tarjeta_cobro)

    Public Property tarjeta_id As Integer
    Public Property cuota As Integer
    Public Property recargo As Decimal
    Public Property activo As Boolean

    ''' <summary>Coupon date, bank and merchant the best promotion is chosen for; not stored.</summary>
    Public Property v_fecha_cupon As Date
    Public Property v_tarjeta_banco As tarjeta_banco
    Public Property v_tarjeta_comercio As tarjeta_comercio

    Private _Tarjeta As tarjeta
    Public Property Tarjeta As tarjeta
        Get
            Return Navegar(_Tarjeta, tarjeta_id)
        End Get
        Set(value As tarjeta)
            _Tarjeta = value
        End Set
    End Property

    Private _lst_TarjetaPromocion As List(Of tarjeta_promocion)
    Public Property lst_TarjetaPromocion As List(Of tarjeta_promocion)
        Get
            Return Listar(_lst_TarjetaPromocion, "tarjeta_cobro_id")
        End Get
        Set(value As List(Of tarjeta_promocion))
            _lst_TarjetaPromocion = value
        End Set
    End Property

    Private _v_mejor_promocion As tarjeta_promocion
    Public Property v_mejor_promocion As tarjeta_promocion
        Get
            If _v_mejor_promocion Is Nothing Then _v_mejor_promocion = New tarjeta_promocion
            Return _v_mejor_promocion
        End Get
        Set(value As tarjeta_promocion)
            _v_mejor_promocion = value
        End Set
    End Property

    ''' <summary>
    ''' Picks, among the plan's promotions in force on the coupon date (today when unset) for the chosen bank and
    ''' merchant (0 in the promotion means any), the one with the largest total discount.
    ''' </summary>
    Public Sub CargarMejorPromocion()
        Dim fecha = If(v_fecha_cupon.Year <= 1900, FechaHoy, v_fecha_cupon.Date)
        Dim banco_id = If(v_tarjeta_banco Is Nothing, 0, v_tarjeta_banco.banco_id)
        Dim comercio_id = If(v_tarjeta_comercio Is Nothing, 0, v_tarjeta_comercio.id)
        v_mejor_promocion = lst_TarjetaPromocion.Where(Function(p) p.activo AndAlso p.desde.Date <= fecha AndAlso (p.hasta.Year <= 1900 OrElse p.hasta.Date >= fecha) AndAlso
                                                           (p.banco_id = 0 OrElse p.banco_id = banco_id) AndAlso
                                                           (p.tarjeta_comercio_id = 0 OrElse p.tarjeta_comercio_id = comercio_id)).
                                                OrderByDescending(Function(p) p.porcentaje_banco + p.porcentaje_comercio + p.porcentaje_tarjeta).FirstOrDefault()
    End Sub

    Public ReadOnly Property v_plan_promocion As String
        Get
            Dim texto = cuota & If(cuota = 1, " cuota", " cuotas")
            If v_mejor_promocion.id > 0 Then texto &= " - " & v_mejor_promocion.descripcion
            Return texto
        End Get
    End Property

    ''' <summary>The total to pay: with the plan's surcharge when conInteres.</summary>
    Public Function vImporteTotal(importe As Decimal, conInteres As Boolean) As Decimal
        Return If(conInteres, importe * (1 + recargo / 100D), importe)
    End Function

    Public Function vImporteCuota(importe As Decimal, conInteres As Boolean) As Decimal
        Return vImporteTotal(importe, conInteres) / If(cuota > 0, cuota, 1)
    End Function
    Public Property dias_cobro As Integer
End Class
