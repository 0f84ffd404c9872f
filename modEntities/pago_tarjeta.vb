Public Class pago_tarjeta
    Inherits ClsEntidadBase(Of pago_tarjeta)
End Class
