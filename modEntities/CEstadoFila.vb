''' <summary>The values of EstadoFila: Chars, so they compare with "U"/"D" and with Nothing.</summary>
Public Class CEstadoFila
    Public Const Insert As Char = "N"c
    Public Const Update As Char = "U"c
    Public Const Delete As Char = "D"c
    Public Const unset As Char = Nothing
End Class
