Public Class pago_cuenta
    Inherits ClsEntidadBase(Of pago_cuenta)
End Class
