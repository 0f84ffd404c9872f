Public Class lote
    Inherits ClsEntidadBase(Of lote)
End Class
