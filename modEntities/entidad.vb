Public Class entidad
    Inherits ClsEntidadBase(Of entidad)
    ' needed by caja
    Public Property AyN As String
End Class
