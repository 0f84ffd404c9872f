Public Class cheque_movimiento
    Inherits ClsEntidadBase(Of cheque_movimiento)
End Class
