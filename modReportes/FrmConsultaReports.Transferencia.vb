Imports modEntities

Partial Public Class FrmConsultaReports

    ''' <summary>Shows the receipt of a transfer: its header and one row per line.</summary>
    Public Sub ReporteTransferencia(transf As transferencia)
        Dim rpt As New Telerik.Reporting.Report With {.Name = "rptTransferencia", .DocumentName = "Transferencia"}
        rpt.Encabezado.Add("Transferencia Nro: " & transf.v_nro_transferencia & "   Fecha: " & transf.fechahora_origen.ToString("g"))
        rpt.Encabezado.Add("Origen: " & transf.vSucursalCajaOrigen & "   Destino: " & transf.vSucursalCajaDestino)
        rpt.Encabezado.Add("Total: " & transf.v_total_transferencia.ToString("N2"))
        rpt.DataSource = transf.lst_TransferenciaLinea.Select(Function(l) New With {.Tipo = l.vTipoPago, .Cuenta = l.v_cuentaDescripcion,
                                                                                     .Detalle = l.vDetalle, .Importe = l.importe}).ToList
        ReportViewer1.Report = rpt
        ReportViewer1.RefreshReport()
    End Sub
End Class
