Public Class libro_diario
    Inherits ClsEntidadBase(Of libro_diario)
End Class
