Public Class moneda
    Inherits ClsEntidadBase(Of moneda)
    ' needed by pagos
    Public Property simbolo As String
    Public Property cotizacion As Decimal

    Public Function Cotizar(importe As Decimal) As Decimal
        Return importe * cotizacion
    End Function
End Class
