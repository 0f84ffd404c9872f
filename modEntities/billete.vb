Public Class billete
    Inherits ClsEntidadBase(Of billete)
    ' needed by caja
    Public Property nro_serie As String
    Public Property denominacion As Decimal
End Class
