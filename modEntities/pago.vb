Public Class pago
    Inherits ClsEntidadBase(Of pago)

    ' needed by prov
    Public Property importe As Decimal
    Public Property forma_pago_id As Integer

    Private _Forma_pago As forma_pago
    Public Property Forma_pago As forma_pago
        Get
            Return Navegar(_Forma_pago, forma_pago_id)
        End Get
        Set(value As forma_pago)
            _Forma_pago = value
        End Set
    End Property
End Class
