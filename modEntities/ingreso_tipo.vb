Public Class ingreso_tipo
    Inherits ClsEntidadBase(Of ingreso_tipo)
End Class
