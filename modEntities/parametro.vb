''' <summary>A configuration parameter: a named value, for all branches (sucursal_id 0) or for one.</summary>
Public Class parametro
    Inherits ClsEntidadBase(Of parametro)

    Public Property nombre As String
    Public Property valor As String
    Public Property descripcion As String
    Public Property acceso As Integer
    Public Property modulo As String
    Public Property sucursal_id As Integer

    ''' <summary>The value of the parameter; a missing one is created with the default.</summary>
    Public Shared Function GetValor(nombre As String, Optional defecto As Object = "", Optional descripcion As String = "",
                                    Optional acceso As ClsEnumerados.Acceso = ClsEnumerados.Acceso.SISTEMA, Optional modulo As String = "") As String
        Return GetValor(nombre, defecto, descripcion, 0, acceso, modulo)
    End Function

    ''' <summary>The value of the parameter for a branch; a missing one is created with the default.</summary>
    Public Shared Function GetValor(nombre As String, defecto As Object, descripcion As String, sucursal_id As Integer,
                                    acceso As ClsEnumerados.Acceso, modulo As String) As String
        Dim p = Consulta("SELECT * FROM parametro WHERE nombre = @p0 AND sucursal_id = @p1 ORDER BY id LIMIT 1", Conexion(), nombre, sucursal_id).FirstOrDefault()
        If p Is Nothing Then
            p = New parametro With {.nombre = nombre, .valor = CStr(If(defecto, "")), .descripcion = If(descripcion, ""),
                                    .acceso = acceso, .modulo = If(modulo, ""), .sucursal_id = sucursal_id}
            p.Insert(Conexion(), TransaccionAbierta())
        End If
        Return p.valor
    End Function
End Class
