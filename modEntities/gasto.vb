Public Class gasto
    Inherits ClsEntidadBase(Of gasto)
End Class
