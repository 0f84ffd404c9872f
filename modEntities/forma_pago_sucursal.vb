Public Class forma_pago_sucursal
    Inherits ClsEntidadBase(Of forma_pago_sucursal)
End Class
