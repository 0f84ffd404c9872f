Public Class factura_impuesto
    Inherits ClsEntidadBase(Of factura_impuesto)
End Class
