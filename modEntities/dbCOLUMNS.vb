''' <summary>The column types of the entities.</summary>
Public Class dbCOLUMNS
    ''' <summary>The empty value of a column of that type.</summary>
    Public Shared Function getDefaultValue(t As Type) As Object
        Return TipoColumna.getDefaultValue(t)
    End Function
End Class
