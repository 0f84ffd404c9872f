Public Class banco_operacion
    Inherits ClsEntidadBase(Of banco_operacion)
End Class
