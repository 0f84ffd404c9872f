Public Class transferencia_linea
    Inherits ClsEntidadBase(Of transferencia_linea)
End Class
