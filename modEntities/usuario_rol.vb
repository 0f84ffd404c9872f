''' <summary>A role held by a user.</summary>
Public Class usuario_rol
    Inherits ClsEntidadBase(Of usuario_rol)

    Public Property usuario_id As Integer
    Public Property rol_id As Integer

    Private _Rol As rol
    Public Property Rol As rol
        Get
            ' Navegar receives the backing field and rol_id; a Rol assigned through the setter is
            ' what it gets.
            Return Navegar(_Rol, rol_id)
        End Get
        Set(value As rol)
            _Rol = value
        End Set
    End Property
End Class
