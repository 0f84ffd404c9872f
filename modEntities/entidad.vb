Public Class entidad
    Inherits ClsEntidadBase(Of entidad)

    ' needed by contab
    Public Property AyN As String
End Class
