Public Class banco_operacion_comprobante
    Inherits ClsEntidadBase(Of banco_operacion_comprobante)
End Class
