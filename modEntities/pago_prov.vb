Public Class pago_prov
    Inherits ClsEntidadBase(Of pago_prov)
End Class
