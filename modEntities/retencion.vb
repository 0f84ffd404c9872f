Public Class retencion
    Inherits ClsEntidadBase(Of retencion)
End Class
