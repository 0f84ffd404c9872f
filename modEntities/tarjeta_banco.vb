Public Class tarjeta_banco
    Inherits ClsEntidadBase(Of tarjeta_banco)
End Class
