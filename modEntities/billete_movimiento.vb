Public Class billete_movimiento
    Inherits ClsEntidadBase(Of billete_movimiento)
End Class
