Public Class comunicacion_linea
    Inherits ClsEntidadBase(Of comunicacion_linea)
End Class
