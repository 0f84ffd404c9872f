Public Class moneda
    Inherits ClsEntidadBase(Of moneda)

    ' needed by prov
    Public Property nombre As String
    Public Property simbolo As String

    ' Declarations only: the owner of moneda writes these.
    Public Function TienenMismaBase(m As moneda) As Boolean
        Throw New NotImplementedException()
    End Function

    Public Function Cotizar(importe As Decimal) As Decimal
        Throw New NotImplementedException()
    End Function
End Class
