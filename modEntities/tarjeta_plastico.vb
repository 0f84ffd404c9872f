Public Class tarjeta_plastico
    Inherits ClsEntidadBase(Of tarjeta_plastico)
End Class
