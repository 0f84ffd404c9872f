''' <summary>A user of the system; its id is that of its entidad.</summary>
Public Class usuario
    Inherits ClsEntidadBase(Of usuario)

    Public Property nombre As String
    Public Property superusuario As Boolean
End Class
