Imports modEntities

Partial Public Class FrmConsultaReports

    ''' <summary>The receipt of a transfer between branches: its header and its lines.</summary>
    Public Sub ReporteTransferencia(t As transferencia)
        Dim rpt As New Telerik.Reporting.Report With {.Name = "rptTransferencia", .DocumentName = "Comprobante de Transferencia"}
        With rpt.Encabezado
            ' The date is shown day first and down to the minute.
            .Add("Transferencia Nro: " & t.v_nro_transferencia & "   Fecha: " & t.fechahora_origen.ToString("dd/MM/yyyy HH:mm"))
            .Add("Origen: " & t.vSucursalCajaOrigen)
            .Add("Destino: " & t.vSucursalCajaDestino)
            .Add("Efectivo: " & t.v_total_Efectivo.ToString("N2") & "   Cheques: " & t.v_total_Cheques.ToString("N2") &
                 "   Cupones: " & t.v_total_Cupones.ToString("N2") & "   Total: " & t.v_total_transferencia.ToString("N2"))
            ' usuario_recibio above zero marks the transfer as received; otherwise the line says
            ' it is pending.
            .Add("Registró: " & t.vApeyNomRegistro & If(t.usuario_recibio > 0, "   Recibió: " & t.vApeyNomRecibio, "   Pendiente de recepción"))
            ' Skips both an empty and a Nothing observation, since VB compares Nothing equal to
            ' "".
            If t.vObservacion <> "" Then .Add("Observación: " & t.vObservacion)
        End With
        ' Lines of zero amount are left out; negative ones stay.
        rpt.DataSource = t.lst_TransferenciaLinea.Where(Function(l) l.importe <> 0).
            Select(Function(l) New With {.Tipo = l.vTipoPago, .Detalle = l.vDetalle, .Comprobante = l.v_comprobante, .Importe = l.importe}).ToList
        ' The window caption follows the document name.
        Text = rpt.DocumentName
        ReportViewer1.Report = rpt
        ' RefreshReport after assigning makes the viewer render the new report.
        ReportViewer1.RefreshReport()
    End Sub
End Class
