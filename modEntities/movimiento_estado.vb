Public Class movimiento_estado
    Inherits ClsEntidadBase(Of movimiento_estado)
End Class
