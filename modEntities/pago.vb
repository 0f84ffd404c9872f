Public Class pago
    Inherits ClsEntidadBase(Of pago)
End Class
