Public Class cheque
    Inherits ClsEntidadBase(Of cheque)
End Class
