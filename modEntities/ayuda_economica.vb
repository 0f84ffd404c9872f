Public Class ayuda_economica
    Inherits ClsEntidadBase(Of ayuda_economica)
End Class
