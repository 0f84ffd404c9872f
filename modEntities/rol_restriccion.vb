''' <summary>A section of a form that a role may not use.</summary>
Public Class rol_restriccion
    Inherits ClsEntidadBase(Of rol_restriccion)

    Public Property rol_id As Integer
    Public Property formulario_id As Integer
    Public Property seccion As String

    ''' <summary>True when a role of the user (the session's, when Nothing) restricts that section of the form.</summary>
    Public Shared Function SeccionRestringida(formulario_id As Integer, seccion As String, Optional usuario As usuario = Nothing) As Boolean
        If usuario Is Nothing Then usuario = ClsVariablesSesion.Instancia.Usuario
        Return Escalar("SELECT 1 FROM rol_restriccion r JOIN usuario_rol ur ON ur.rol_id = r.rol_id " &
                       "WHERE r.formulario_id = @p0 AND r.seccion = @p1 AND ur.usuario_id = @p2 LIMIT 1",
                       Nothing, formulario_id, seccion, usuario.id) IsNot Nothing
    End Function
End Class
