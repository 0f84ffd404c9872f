Public Class fiscal
    Inherits ClsEntidadBase(Of fiscal)
End Class
