Public Class orden_material
    Inherits ClsEntidadBase(Of orden_material)
End Class
