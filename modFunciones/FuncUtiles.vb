Imports System.IO

''' <summary>Small helpers shared by the screens.</summary>
Public Module FuncUtiles
    ''' <summary>True when every word of buscado stands in texto, case ignored.</summary>
    Public Function ContienePalabras(texto As String, buscado As String) As Boolean
        Dim t = If(texto, "").ToUpper()
        Return If(buscado, "").ToUpper().Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries).All(Function(p) t.Contains(p))
    End Function

    ''' <summary>The icon stored as bytes (an .ico or an image), or Nothing.</summary>
    Public Function Bytes2Icon(bytes As Byte()) As Icon
        If bytes Is Nothing OrElse bytes.Length = 0 Then Return Nothing
        Using ms As New MemoryStream(bytes)
            Try
                Return New Icon(ms)
            Catch ex As ArgumentException
                ms.Position = 0
                Using bmp As New Bitmap(ms)
                    Return Icon.FromHandle(bmp.GetHicon())
                End Using
            End Try
        End Using
    End Function
End Module
