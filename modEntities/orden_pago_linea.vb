Public Class orden_pago_linea
    Inherits ClsEntidadBase(Of orden_pago_linea)
End Class
