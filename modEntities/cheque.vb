Public Class cheque
    Inherits ClsEntidadBase(Of cheque)
    ' needed by caja
    Public Property nro_cheque As String
End Class
