Public Class lote
    Inherits ClsEntidadBase(Of lote)
    ' needed by pagos
    Public Property nro_lote As Integer
End Class
