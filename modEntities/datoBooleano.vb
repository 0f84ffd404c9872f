''' <summary>A choice of a yes/no/any filter for a combo: id is the value (Nothing for any), valor its text.</summary>
Public Class datoBooleano
    Public Property id As Boolean?
    Public Property valor As String

    Public Sub New(valor As Boolean?, texto As String)
        id = valor
        Me.valor = texto
    End Sub
End Class
