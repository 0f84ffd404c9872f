''' <summary>A user of the system; its id is that of its entidad.</summary>
Public Class usuario
    Inherits ClsEntidadBase(Of usuario)

    Public Property nombre As String
    Public Property superusuario As Boolean

    ' needed by prov
    ' Declaration only: the owner of usuario writes it.
    Public ReadOnly Property AyN As String
        Get
            Throw New NotImplementedException()
        End Get
    End Property
End Class
