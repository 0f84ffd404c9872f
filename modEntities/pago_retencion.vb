Public Class pago_retencion
    Inherits ClsEntidadBase(Of pago_retencion)
End Class
