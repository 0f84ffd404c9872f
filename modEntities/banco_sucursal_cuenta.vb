Public Class banco_sucursal_cuenta
    Inherits ClsEntidadBase(Of banco_sucursal_cuenta)
End Class
