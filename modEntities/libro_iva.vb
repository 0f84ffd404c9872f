Public Class libro_iva
    Inherits ClsEntidadBase(Of libro_iva)
End Class
