Public Class parametro
    Inherits ClsEntidadBase(Of parametro)
    ' needed by issue3
    Public Property nombre As String
    Public Property valor As String
    Public Property descripcion As String
    Public Property acceso As String
    Public Property categoria As String

    ''' <summary>The value of the parameter of that name; a missing one is created with the default.</summary>
    Public Shared Function GetValor(nombre As String, defecto As Object, descripcion As String, Optional acceso As ClsEnumerados.Acceso = ClsEnumerados.Acceso.SISTEMA, Optional categoria As String = "") As String
        Dim p = Consulta("SELECT * FROM parametro WHERE nombre = @p0", Conexion(), nombre).FirstOrDefault()
        If p Is Nothing Then
            p = New parametro With {.nombre = nombre, .valor = CStr(defecto), .descripcion = descripcion, .acceso = acceso.ToString(), .categoria = categoria}
            p.Insert(Conexion(), TransaccionAbierta())
        End If
        Return p.valor
    End Function
End Class
