Public Class tarjeta_comercio
    Inherits ClsEntidadBase(Of tarjeta_comercio)
End Class
