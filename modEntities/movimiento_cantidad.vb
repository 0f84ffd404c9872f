Public Class movimiento_cantidad
    Inherits ClsEntidadBase(Of movimiento_cantidad)
End Class
