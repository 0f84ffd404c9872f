Public Class factura_linea
    Inherits ClsEntidadBase(Of factura_linea)
End Class
