Public Class banco_conciliacion
    Inherits ClsEntidadBase(Of banco_conciliacion)
End Class
