Public Class pago_digital
    Inherits ClsEntidadBase(Of pago_digital)
End Class
