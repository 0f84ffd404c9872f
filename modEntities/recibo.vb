Public Class recibo
    Inherits ClsEntidadBase(Of recibo)
End Class
