''' <summary>A price component of an invoice line.</summary>
Public Class factura_linea_precio
    Inherits ClsEntidadBase(Of factura_linea_precio)

    Public Property factura_linea_id As Integer

    ''' <summary>
    ''' Loads the price components of several invoice lines in one call, by factura_linea_id.
    ''' </summary>
    Public Shared Function FillListByFacturaLineaIDS(ids As List(Of Integer), conn As MySql.Data.MySqlClient.MySqlConnection) As List(Of factura_linea_precio)
        Return FillListByColumna("factura_linea_id", ids, conn)
    End Function
End Class
