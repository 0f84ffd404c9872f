Public Class comunicacion
    Inherits ClsEntidadBase(Of comunicacion)
End Class
