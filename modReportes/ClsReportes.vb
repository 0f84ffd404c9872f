Imports modEntities

Public Class ClsReportes

    ''' <summary>
    ''' Shows the journal entries of the internal operation: of a proceso, of anything with a
    ''' proceso_id (transferencia, recibo...), or of a list of them.
    ''' </summary>
    Public Shared Sub reporteOperacionInterna(origen As Object, ses As ClsVariablesSesion)
        Dim ids As New List(Of Integer)
        Dim items As IEnumerable = If(TypeOf origen Is IEnumerable AndAlso Not TypeOf origen Is String, CType(origen, IEnumerable), {origen})
        For Each o In items
            If o Is Nothing Then Continue For
            ids.Add(If(TypeOf o Is proceso, CType(o, proceso).id, CInt(o.proceso_id)))
        Next
        ids = ids.Where(Function(x) x > 0).Distinct.ToList
        Dim lineas = libro_diario.FillListByProcesoIds(ids, ses.getConn)
        Dim rpt As New Telerik.Reporting.Report With {.Name = "rptAsientoContable", .DocumentName = "Asiento Contable"}
        rpt.Encabezado.Add("Procesos: " & String.Join(", ", ids))
        rpt.Encabezado.Add("Total Debe: " & lineas.Sum(Function(l) l.debe).ToString("N2") & "   Total Haber: " & lineas.Sum(Function(l) l.haber).ToString("N2"))
        rpt.DataSource = lineas.Select(Function(l) New With {.Proceso = l.proceso_id, .Cuenta = l.cuenta_id, .Descripcion = l.Cuenta_Descripcion,
                                                            .Debe = l.debe, .Haber = l.haber, .Moneda = l.moneda_id, .Comprobante = l.comprobante}).ToList
        Dim frm As New FrmConsultaReports
        frm.ReportViewer1.Report = rpt
        frm.ReportViewer1.RefreshReport()
        frm.Show()
    End Sub
End Class
