Public Class parametro
    Inherits ClsEntidadBase(Of parametro)
End Class
