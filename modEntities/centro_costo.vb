''' <summary>A cost centre, known by its entidad_id.</summary>
Public Class centro_costo
    Inherits ClsEntidadBase(Of centro_costo)

    Public Property entidad_id As Integer
    Public Property nombre As String
End Class
