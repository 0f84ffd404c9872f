Public Class servicio
    Inherits ClsEntidadBase(Of servicio)
End Class
