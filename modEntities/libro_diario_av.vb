Public Class libro_diario_av
    Inherits ClsEntidadBase(Of libro_diario_av)
End Class
