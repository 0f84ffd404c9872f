''' <summary>A state a document can move to ("INGRESO", "EGRESO", "TRASLADO"...) and its effect on stock.</summary>
Public Class movimiento_estado
    Inherits ClsEntidadBase(Of movimiento_estado)

    Public Property nombre As String
    Public Property efecto As String

    ''' <summary>The id of the state with that name (and effect, when given); a missing one is created.</summary>
    Public Shared Function getIdEstado(nombre As String, Optional efecto As String = "") As Integer
        Dim id = If(String.IsNullOrEmpty(efecto),
                    Escalar("SELECT id FROM movimiento_estado WHERE nombre = @p0 ORDER BY id LIMIT 1", Conexion(), nombre),
                    Escalar("SELECT id FROM movimiento_estado WHERE nombre = @p0 AND efecto = @p1 ORDER BY id LIMIT 1", Conexion(), nombre, efecto))
        If id IsNot Nothing Then Return CInt(id)
        Dim estado As New movimiento_estado With {.nombre = nombre, .efecto = If(efecto, "")}
        Return estado.Insert(Conexion(), TransaccionAbierta())
    End Function
End Class
