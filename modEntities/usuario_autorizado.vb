Public Class usuario_autorizado
    Inherits ClsEntidadBase(Of usuario_autorizado)
End Class
