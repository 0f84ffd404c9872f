Public Class fiscal_lote_linea
    Inherits ClsEntidadBase(Of fiscal_lote_linea)
End Class
