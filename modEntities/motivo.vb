''' <summary>A reason for a communication line; motivo_id is the parent reason.</summary>
Public Class motivo
    Inherits ClsEntidadBase(Of motivo)

    Public Property nombre As String
    Public Property motivo_id As Integer
    Public Property pertenece As String

    ''' <summary>The id of the reason with that name (under that parent and for that owner when given), or 0.</summary>
    Public Shared Function getMotivoId(nombre As String, Optional padre_id As Integer = 0, Optional pertenece As String = "") As Integer
        Return CInt(If(Escalar("SELECT id FROM motivo WHERE nombre = @p0 AND (@p1 = 0 OR motivo_id = @p1) AND (@p2 = '' OR pertenece = @p2) ORDER BY id LIMIT 1",
                               Nothing, nombre, padre_id, pertenece), 0))
    End Function
End Class
