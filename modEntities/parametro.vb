Public Class parametro
    Inherits ClsEntidadBase(Of parametro)
    ' needed by caja
    Public Property nombre As String
    Public Property valor As String
    Public Property descripcion As String

    ''' <summary>The value of the parameter; a missing one is created with the default.</summary>
    Public Shared Function GetValor(nombre As String, Optional defecto As String = "", Optional descripcion As String = "") As String
        Dim p = Consulta("SELECT * FROM parametro WHERE nombre = @p0", Conexion(), nombre).FirstOrDefault()
        If p IsNot Nothing Then Return p.valor
        p = New parametro With {.nombre = nombre, .valor = defecto, .descripcion = descripcion}
        p.Insert(Conexion(), TransaccionAbierta())
        Return defecto
    End Function
End Class
