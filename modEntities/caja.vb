Public Class caja
    Inherits ClsEntidadBase(Of caja)
End Class
