''' <summary>A category of communications (GASTO, DIFERENCIA DE CAJA, COBRANZA...).</summary>
Public Class comunicacion_cat
    Inherits ClsEntidadBase(Of comunicacion_cat)

    Public Property nombre As String
    Public Property pertenece As String

    ''' <summary>The id of the category with that name (and owner when given), or 0.</summary>
    Public Shared Function getComunicacionCatId(categoria As String, pertenece As String) As Integer
        Return CInt(If(Escalar("SELECT id FROM comunicacion_cat WHERE nombre = @p0 AND (@p1 = '' OR pertenece = @p1) ORDER BY id LIMIT 1",
                               Nothing, categoria, If(pertenece, "")), 0))
    End Function
End Class
