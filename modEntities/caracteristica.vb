''' <summary>A mark that can be recorded on a voucher, e.g. RECIBO.COMPROBANTE_ENVIADO.</summary>
Public Class caracteristica
    Inherits ClsEntidadBase(Of caracteristica)

    Public Property nombre As String
    Public Property tipo As String
End Class
