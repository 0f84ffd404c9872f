Public Class gasto_linea
    Inherits ClsEntidadBase(Of gasto_linea)
End Class
