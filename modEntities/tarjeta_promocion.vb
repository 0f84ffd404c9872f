Public Class tarjeta_promocion
    Inherits ClsEntidadBase(Of tarjeta_promocion)
End Class
