Public Class orden_pago
    Inherits ClsEntidadBase(Of orden_pago)
End Class
