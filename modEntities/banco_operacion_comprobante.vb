''' <summary>A voucher (a pago_cuenta to be rendered) taken by a bank operation.</summary>
Public Class banco_operacion_comprobante
    Inherits ClsEntidadBase(Of banco_operacion_comprobante)

    Public Property pago_cuenta_id As Integer
    Public Property banco_operacion_id As Integer

    Private _Pago_cuenta As pago_cuenta
    Public Property Pago_cuenta As pago_cuenta
        Get
            Return Navegar(_Pago_cuenta, pago_cuenta_id)
        End Get
        Set(value As pago_cuenta)
            _Pago_cuenta = value
        End Set
    End Property
End Class
