Public Class entidad
    Inherits ClsEntidadBase(Of entidad)
    ' needed by pagos
    Public Property ApeyNom As String
End Class
