Public Class pago_ctacte
    Inherits ClsEntidadBase(Of pago_ctacte)
End Class
