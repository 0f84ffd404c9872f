Public Class pto_vta
    Inherits ClsEntidadBase(Of pto_vta)
End Class
