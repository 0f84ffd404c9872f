Public Class pto_vta
    Inherits ClsEntidadBase(Of pto_vta)

    ' needed by prov
    Public Property nro As Integer
End Class
