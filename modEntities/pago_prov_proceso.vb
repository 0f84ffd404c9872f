Public Class pago_prov_proceso
    Inherits ClsEntidadBase(Of pago_prov_proceso)
End Class
