Public Class fiscal_lote
    Inherits ClsEntidadBase(Of fiscal_lote)
End Class
