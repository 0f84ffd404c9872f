''' <summary>A characteristic recorded on a receipt (e.g. RECIBO.COMPROBANTE_ENVIADO), with its start and end.</summary>
Public Class recibo_caracteristica
    Inherits ClsEntidadBase(Of recibo_caracteristica)

    Public Property recibo_id As Integer
    Public Property caracteristica_id As Integer
    Public Property observacion_inicio As String
    Public Property observacion_fin As String
    Public Property inicio As Date
    Public Property fin As Date
    Public Property usuario_inicio_id As Integer
    Public Property usuario_fin_id As Integer
End Class
