Public Class factura_linea_precio
    Inherits ClsEntidadBase(Of factura_linea_precio)
End Class
