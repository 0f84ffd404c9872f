Public Class producto
    Inherits ClsEntidadBase(Of producto)
End Class
