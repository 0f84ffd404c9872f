Public Class banco_gasto_linea
    Inherits ClsEntidadBase(Of banco_gasto_linea)
End Class
