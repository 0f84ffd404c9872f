Public Class pago_detalle
    Inherits ClsEntidadBase(Of pago_detalle)
End Class
