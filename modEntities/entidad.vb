Public Class entidad
    Inherits ClsEntidadBase(Of entidad)
End Class
