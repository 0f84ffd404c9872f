Public Class motivo
    Inherits ClsEntidadBase(Of motivo)
End Class
