Public Class banco_operacion_cheque
    Inherits ClsEntidadBase(Of banco_operacion_cheque)
End Class
