Public Class pago_prov_cuenta
    Inherits ClsEntidadBase(Of pago_prov_cuenta)
End Class
