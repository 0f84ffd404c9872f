''' <summary>A movement of a voucher (card coupon, vale, transfer) between states, branches and cajas.</summary>
Public Class movimiento_comprobante
    Inherits ClsEntidadBase(Of movimiento_comprobante)

    Public Shadows Property fechahora As DateTime
    ''' <summary>
    ''' One id per kind of voucher in the class summary; nothing here checks how many of them are
    ''' set.
    ''' </summary>
    Public Property pago_tarjeta_id As Integer
    Public Property pago_vale_id As Integer
    Public Property pago_cuenta_id As Integer
    Public Property sucursal_id As Integer
    Public Property usuario_id As Integer
    Public Property movimiento_estado_id As Integer
    Public Property proceso_id As Integer
    Public Property caja_operacion_id As Integer

    Private _Movimiento_estado As movimiento_estado
    Public Property Movimiento_estado As movimiento_estado
        Get
            ' The state is read from movimiento_estado_id; the setter replaces only the cached
            ' object, not the id.
            Return Navegar(_Movimiento_estado, movimiento_estado_id)
        End Get
        Set(value As movimiento_estado)
            _Movimiento_estado = value
        End Set
    End Property
End Class
