Public Class movimiento_comprobante
    Inherits ClsEntidadBase(Of movimiento_comprobante)
End Class
