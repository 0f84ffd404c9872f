Public Class tarjeta_cobro
    Inherits ClsEntidadBase(Of tarjeta_cobro)
    ' needed by pagos
    Public Property dias_cobro As Integer
End Class
