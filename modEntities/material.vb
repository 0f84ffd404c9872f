Public Class material
    Inherits ClsEntidadBase(Of material)
End Class
