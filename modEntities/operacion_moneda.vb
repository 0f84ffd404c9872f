Public Class operacion_moneda
    Inherits ClsEntidadBase(Of operacion_moneda)
End Class
