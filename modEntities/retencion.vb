Public Class retencion
    Inherits ClsEntidadBase(Of retencion)

    ' needed by prov
    Public Property nombre As String
End Class
