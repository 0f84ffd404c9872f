Public Class banco_conciliacion
    Inherits ClsEntidadBase(Of banco_conciliacion)

    ' needed by contab
    Public Property observaciones As String
End Class
