Imports modEntities

''' <summary>The collector's commission voucher of a rendición: each receipt and what it earned.</summary>
Public Class rptComprobanteRendicionComisiones
    Inherits Telerik.Reporting.Report

    Public Sub New()
        Name = "rptComprobanteRendicionComisiones"
        DocumentName = "Comprobante de Comisiones por Cobranzas"
    End Sub

    Public Sub CargarDatos(lst As List(Of recibo))
        ' Builds one row per receipt, with the commission worked out from that receipt's
        ' collector. When the collector's commission has id 0, the receipt earns 0.
        Dim filas = lst.Select(Function(r) New With {.Recibo = r.nro_recibo, .Fecha = r.fechahora.ToString("dd/MM/yyyy"), .Cliente = r.Cliente.ApeyNom,
                                                     .Total = r.v_total, .Comision = r.Usuario.vComisionCobranza.vStrNombreTipoValor,
                                                     .Importe = If(r.Usuario.vComisionCobranza.id <> 0, r.Usuario.vComisionCobranza.vTotalComision(r.v_total), 0D)}).ToList
        Encabezado.Clear()
        ' The collector's name is taken from the first receipt and is left out for an empty list.
        ' The totals line is still written, as 0 receipts and 0.00 sums.
        If lst.Any Then Encabezado.Add("Cobrador: " & lst.First.Usuario.ApeyNom)
        Encabezado.Add("Recibos: " & filas.Count & "   Total cobrado: " & filas.Sum(Function(f) f.Total).ToString("N2") &
                       "   Total comisión: " & filas.Sum(Function(f) f.Importe).ToString("N2"))
        DataSource = filas
    End Sub
End Class
