Public Class tarjeta
    Inherits ClsEntidadBase(Of tarjeta)
End Class
