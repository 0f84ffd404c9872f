Public Class material_utilidad
    Inherits ClsEntidadBase(Of material_utilidad)
End Class
