''' <summary>A tax line of an invoice.</summary>
Public Class factura_impuesto
    Inherits ClsEntidadBase(Of factura_impuesto)

    Public Property factura_id As Integer

    ''' <summary>
    ''' Loads the tax lines of several invoices in one call, by their factura_id column.
    ''' </summary>
    Public Shared Function FillListByFacturaIDS(ids As List(Of Integer), conn As MySql.Data.MySqlClient.MySqlConnection) As List(Of factura_impuesto)
        Return FillListByColumna("factura_id", ids, conn)
    End Function
End Class
