Public Class factura
    Inherits ClsEntidadBase(Of factura)
End Class
