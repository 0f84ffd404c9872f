Public Class transferencia
    Inherits ClsEntidadBase(Of transferencia)
End Class
