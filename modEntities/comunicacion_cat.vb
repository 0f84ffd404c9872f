Public Class comunicacion_cat
    Inherits ClsEntidadBase(Of comunicacion_cat)
End Class
