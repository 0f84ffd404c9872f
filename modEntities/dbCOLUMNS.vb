''' <summary>The empty value of each column type ("" for text, 1/1/1900 for dates, 0 for numbers).</summary>
Public Class dbCOLUMNS
    Public Shared Function getDefaultValue(t As Type) As Object
        Return TipoColumna.getDefaultValue(t)
    End Function
End Class
