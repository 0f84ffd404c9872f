Public Class tarjeta_cobro
    Inherits ClsEntidadBase(Of tarjeta_cobro)
End Class
