Public Class ayuda_renovacion
    Inherits ClsEntidadBase(Of ayuda_renovacion)
End Class
