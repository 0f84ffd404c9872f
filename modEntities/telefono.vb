''' <summary>A phone number of an entidad.</summary>
Public Class telefono
    Inherits ClsEntidadBase(Of telefono)

    Public Property entidad_id As Integer
    Public Property numero As String
End Class
