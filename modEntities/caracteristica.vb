''' <summary>A characteristic the system can switch on (tipo, e.g. CLIENTE.OPERA CON or RECIBO.COMPROBANTE_ENVIADO).</summary>
Public Class caracteristica
    Inherits ClsEntidadBase(Of caracteristica)

    Public Property nombre As String
    Public Property tipo As String
    Public Property activo As Boolean
End Class
