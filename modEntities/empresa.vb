Public Class empresa
    Inherits ClsEntidadBase(Of empresa)

    Public Property cuit As String
    Public Property razonsocial As String
End Class
