Public Class impuesto
    Inherits ClsEntidadBase(Of impuesto)
End Class
