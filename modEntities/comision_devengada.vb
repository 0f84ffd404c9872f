Public Class comision_devengada
    Inherits ClsEntidadBase(Of comision_devengada)
End Class
