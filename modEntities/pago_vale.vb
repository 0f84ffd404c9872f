Public Class pago_vale
    Inherits ClsEntidadBase(Of pago_vale)
End Class
