''' <summary>A sucursal where a user may log in and work.</summary>
Public Class usuario_sucursal
    Inherits ClsEntidadBase(Of usuario_sucursal)

    Public Property usuario_id As Integer
    Public Property sucursal_id As Integer

    Private _Usuario As usuario
    Public Property Usuario As usuario
        Get
            Return Navegar(_Usuario, usuario_id)
        End Get
        Set(value As usuario)
            _Usuario = value
        End Set
    End Property

    Public ReadOnly Property v_ApeyNom As String
        Get
            ' Exposes the linked user's display name as a flat property of the link row, so
            ' reading it first resolves Usuario through Navegar.
            Return Usuario.ApeyNom
        End Get
    End Property
End Class
