Public Class marca
    Inherits ClsEntidadBase(Of marca)
End Class
