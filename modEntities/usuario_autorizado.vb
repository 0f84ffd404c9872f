''' <summary>
''' A right (permiso) held by a user. The row with usuario_id 0 describes the right; it is created
''' the first time the right is asked for.
''' </summary>
Public Class usuario_autorizado
    Inherits ClsEntidadBase(Of usuario_autorizado)

    Public Property usuario_id As Integer
    Public Property permiso As String
    Public Property descripcion As String

    ''' <summary>True when the user (0 = the session's) holds the right.</summary>
    Public Shared Function EstaAutorizado(permiso As String, usuario_id As Integer) As Boolean
        Return EstaAutorizado(permiso, "", usuario_id)
    End Function

    Public Shared Function EstaAutorizado(permiso As String, descripcion As String, usuario_id As Integer) As Boolean
        If usuario_id = 0 AndAlso ClsVariablesSesion.Instancia?.Usuario IsNot Nothing Then usuario_id = ClsVariablesSesion.Instancia.Usuario.id
        If Escalar("SELECT 1 FROM usuario_autorizado WHERE permiso = @p0 AND usuario_id = 0 LIMIT 1", Conexion(), permiso) Is Nothing Then
            Dim definicion As New usuario_autorizado With {.permiso = permiso, .descripcion = If(descripcion, "")}
            definicion.Insert(Conexion(), TransaccionAbierta())
        End If
        Return usuario_id <> 0 AndAlso
            Escalar("SELECT 1 FROM usuario_autorizado WHERE permiso = @p0 AND usuario_id = @p1 LIMIT 1", Conexion(), permiso, usuario_id) IsNot Nothing
    End Function

    ''' <summary>The active users who hold the right.</summary>
    Public Shared Function FillListUsuarios(permiso As String) As List(Of usuario)
        Dim ids = Consulta("SELECT * FROM usuario_autorizado WHERE permiso = @p0 AND usuario_id <> 0", Conexion(), permiso).Select(Function(x) x.usuario_id).ToList
        Return usuario.FillListByIds(ids, Conexion()).Where(Function(u) u.baja <= #1/1/1900#).ToList
    End Function
End Class
