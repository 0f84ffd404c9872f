''' <summary>A calculation applied to an invoice (e.g. the card-payment reconciliation), by type.</summary>
Public Class FacturaCalculadora
    Inherits ClsEntidadBase(Of FacturaCalculadora)

    Public Enum TipoCalculo
        CONCILIACION_PAGO_TARJETA_CREDITO = 1
    End Enum

    Public Property factura_id As Integer
    ''' <summary>A TipoCalculo value.</summary>
    Public Property tipo As Integer

    Friend Shared Function FillListByFacturaIds(ids As List(Of Integer), conn As MySql.Data.MySqlClient.MySqlConnection) As List(Of FacturaCalculadora)
        Return FillListByColumna("factura_id", ids, conn)
    End Function
End Class
