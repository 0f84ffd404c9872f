''' <summary>A cost (perception, commission) the card company charges on a coupon.</summary>
Public Class tarjeta_cupon_gasto
    Inherits ClsEntidadBase(Of tarjeta_cupon_gasto)

    ''' <summary>
    ''' pago_tarjeta_id is the coupon charged, tarjeta_percepcion_id the kind of cost, and importe
    ''' its amount.
    ''' </summary>
    Public Property pago_tarjeta_id As Integer
    Public Property tarjeta_percepcion_id As Integer
    Public Property importe As Decimal

    Private _Tarjeta_Percepcion As tarjeta_percepcion
    Public Property Tarjeta_Percepcion As tarjeta_percepcion
        Get
            Return Navegar(_Tarjeta_Percepcion, tarjeta_percepcion_id)
        End Get
        Set(value As tarjeta_percepcion)
            _Tarjeta_Percepcion = value
        End Set
    End Property
End Class
