Public Class cliente
    Inherits ClsEntidadBase(Of cliente)
    ' needed by pagos
    Public Property ApeyNom As String
End Class
