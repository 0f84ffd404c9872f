Public Class devengamiento
    Inherits ClsEntidadBase(Of devengamiento)
End Class
