Public Class caja_forma_pago
    Inherits ClsEntidadBase(Of caja_forma_pago)
End Class
