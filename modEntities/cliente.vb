Public Class cliente
    Inherits ClsEntidadBase(Of cliente)
End Class
