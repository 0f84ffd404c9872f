Public Class orden
    Inherits ClsEntidadBase(Of orden)
End Class
