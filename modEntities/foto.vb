Public Class foto
    Inherits ClsEntidadBase(Of foto)
End Class
