Public Class parametro
    Inherits ClsEntidadBase(Of parametro)

    ' needed by general
    ' (signature only: contab writes GetValor, which reads the row and creates it with its default)
    Public Shared Function GetValor(nombre As String, defecto As Object, descripcion As String) As String
        Return CStr(defecto)
    End Function
End Class
