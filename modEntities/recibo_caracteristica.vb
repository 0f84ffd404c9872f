Public Class recibo_caracteristica
    Inherits ClsEntidadBase(Of recibo_caracteristica)
End Class
