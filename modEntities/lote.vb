Public Class lote
    Inherits ClsEntidadBase(Of lote)
    ' needed by caja
    Public Property fecha_cierre As Date
End Class
