Imports Newtonsoft.Json.Linq

''' <summary>The settings of a form, as a JSON text.</summary>
Public Class formulario_configuracion
    Inherits ClsEntidadBase(Of formulario_configuracion)

    Public Property nombre_form As String
    Public Property json As String

    ''' <summary>A setting of the form converted to tipo, or defecto when it is not set.</summary>
    Public Shared Function vGetPropiedad(formName As String, prop As String, tipo As Type, defecto As Object) As Object
        Dim texto = CStr(Escalar("SELECT json FROM formulario_configuracion WHERE nombre_form = @p0 ORDER BY id LIMIT 1", Conexion(), formName))
        If String.IsNullOrWhiteSpace(texto) Then Return defecto
        Dim valor = JObject.Parse(texto)(prop)
        If valor Is Nothing OrElse valor.Type = JTokenType.Null Then Return defecto
        Return valor.ToObject(tipo)
    End Function
End Class
