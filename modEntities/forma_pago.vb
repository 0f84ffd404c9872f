Public Class forma_pago
    Inherits ClsEntidadBase(Of forma_pago)
End Class
