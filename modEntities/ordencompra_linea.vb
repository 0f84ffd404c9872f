Public Class ordencompra_linea
    Inherits ClsEntidadBase(Of ordencompra_linea)
End Class
