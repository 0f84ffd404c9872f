''' <summary>A category of tasks (VENCIMIENTO GASTO...).</summary>
Public Class tarea_categoria
    Inherits ClsEntidadBase(Of tarea_categoria)

    Public Property nombre As String
    Public Property pertenece As String

    ''' <summary>The id of the category with that name (and owner when given), or 0.</summary>
    Public Shared Function getTareaCategoriaId(nombre As String, pertenece As String) As Integer
        Return CInt(If(Escalar("SELECT id FROM tarea_categoria WHERE nombre = @p0 AND (@p1 = '' OR pertenece = @p1) ORDER BY id LIMIT 1",
                               Nothing, nombre, If(pertenece, "")), 0))
    End Function
End Class
