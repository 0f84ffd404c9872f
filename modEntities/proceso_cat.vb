''' <summary>A category of process ("COBRANZA", "GASTOS BANCARIOS", ...).</summary>
Public Class proceso_cat
    Inherits ClsEntidadBase(Of proceso_cat)

    Public Property nombre As String

    ''' <summary>The id of the category with that name; a missing one is created.</summary>
    Public Shared Function getIdCategoria(nombre As String) As Integer
        nombre = If(nombre, "").Trim()
        Dim id = Escalar("SELECT id FROM proceso_cat WHERE nombre = @p0 LIMIT 1", Conexion(), nombre)
        If id IsNot Nothing Then Return CInt(id)
        Dim cat As New proceso_cat With {.nombre = nombre}
        Return cat.Insert(Conexion(), TransaccionAbierta())
    End Function
End Class
