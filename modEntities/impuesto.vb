Public Class impuesto
    Inherits ClsEntidadBase(Of impuesto)

    ' needed by prov
    Public Property nombre As String
End Class
