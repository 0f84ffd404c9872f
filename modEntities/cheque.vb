Public Class cheque
    Inherits ClsEntidadBase(Of cheque)

    ' needed by prov
    Public Property vencimiento As Date
End Class
