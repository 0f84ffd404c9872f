Public Class banco
    Inherits ClsEntidadBase(Of banco)
End Class
