Public Class proceso
    Inherits ClsEntidadBase(Of proceso)
    ' needed by caja
    Public Property observacion As String
End Class
