Public Class caja_pto_vta
    Inherits ClsEntidadBase(Of caja_pto_vta)
End Class
