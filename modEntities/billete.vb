Public Class billete
    Inherits ClsEntidadBase(Of billete)
End Class
