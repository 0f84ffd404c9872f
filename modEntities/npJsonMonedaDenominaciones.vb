Imports Newtonsoft.Json

''' <summary>The denominations of a currency, each with a count (json).</summary>
Public Class npJsonMonedaDenominaciones
    Public Property lstDenominacion As New List(Of Denominacion)

    Public Sub New()
    End Sub

    ''' <summary>Reads the json; an empty text gives no denominations.</summary>
    Public Sub New(json As String)
        If Not String.IsNullOrWhiteSpace(json) Then JsonConvert.PopulateObject(json, Me, New JsonSerializerSettings With {.ObjectCreationHandling = ObjectCreationHandling.Replace})
    End Sub

    Public Function getJson() As String
        Return JsonConvert.SerializeObject(Me)
    End Function

    Public Class Denominacion
        Public Property valor As Decimal
        Public Property cantidad As Integer

        <JsonIgnore>
        Public ReadOnly Property v_Subtotal As Decimal
            Get
                Return valor * cantidad
            End Get
        End Property
    End Class
End Class
