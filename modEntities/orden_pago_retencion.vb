Public Class orden_pago_retencion
    Inherits ClsEntidadBase(Of orden_pago_retencion)
End Class
