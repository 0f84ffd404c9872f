Public Class forma_pago_combinacion
    Inherits ClsEntidadBase(Of forma_pago_combinacion)
End Class
