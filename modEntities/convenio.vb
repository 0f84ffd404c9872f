Public Class convenio
    Inherits ClsEntidadBase(Of convenio)
    ' needed by pagos
    Public Property entidad_id As Integer
    Public Property nombre As String
End Class
