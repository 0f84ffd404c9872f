Public Class proceso
    Inherits ClsEntidadBase(Of proceso)
End Class
