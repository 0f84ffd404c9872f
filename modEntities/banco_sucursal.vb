Public Class banco_sucursal
    Inherits ClsEntidadBase(Of banco_sucursal)
End Class
