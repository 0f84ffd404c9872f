Public Class usuario_caja
    Inherits ClsEntidadBase(Of usuario_caja)
End Class
