Public Class moneda
    Inherits ClsEntidadBase(Of moneda)
    ' needed by caja
    Public Property moneda_base_id As Integer
    Public Property cotizacion As Decimal

    Public Function Cotizar(importe As Decimal) As Decimal
        Return If(id <= 1 OrElse cotizacion = 0, importe, importe * cotizacion)
    End Function

    Public Function TienenMismaBase(m As moneda) As Boolean
        Return If(moneda_base_id > 0, moneda_base_id, id) = If(m.moneda_base_id > 0, m.moneda_base_id, m.id)
    End Function
End Class
