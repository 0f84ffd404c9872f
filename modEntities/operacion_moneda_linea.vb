Public Class operacion_moneda_linea
    Inherits ClsEntidadBase(Of operacion_moneda_linea)
End Class
