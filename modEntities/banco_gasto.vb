Public Class banco_gasto
    Inherits ClsEntidadBase(Of banco_gasto)
End Class
