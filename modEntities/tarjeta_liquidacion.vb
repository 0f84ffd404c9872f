Public Class tarjeta_liquidacion
    Inherits ClsEntidadBase(Of tarjeta_liquidacion)
End Class
