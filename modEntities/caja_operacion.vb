Public Class caja_operacion
    Inherits ClsEntidadBase(Of caja_operacion)
End Class
