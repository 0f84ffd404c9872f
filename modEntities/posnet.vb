Public Class posnet
    Inherits ClsEntidadBase(Of posnet)
End Class
