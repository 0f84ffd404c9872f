Public Class recibo_linea
    Inherits ClsEntidadBase(Of recibo_linea)
End Class
