Public Class moneda
    Inherits ClsEntidadBase(Of moneda)
    ' needed by banco
    Public Property nombre As String
    Public Property simbolo As String
    Public Property cotizacion As Decimal
    Public Property moneda_base_id As Integer

    Public Function Cotizar(importe As Decimal) As Decimal
        Return importe * cotizacion
    End Function
End Class
