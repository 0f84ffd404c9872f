Public Class log
    Inherits ClsEntidadBase(Of log)
End Class
