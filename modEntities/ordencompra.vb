Public Class ordencompra
    Inherits ClsEntidadBase(Of ordencompra)
End Class
