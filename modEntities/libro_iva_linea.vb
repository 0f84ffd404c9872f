Public Class libro_iva_linea
    Inherits ClsEntidadBase(Of libro_iva_linea)
End Class
