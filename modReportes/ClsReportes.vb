Imports modEntities

''' <summary>
''' Builds reports from entities, either shown in FrmConsultaReports or written out as simple PDF
''' bytes.
''' </summary>
Public Class ClsReportes

    ''' <summary>
    ''' Shows the journal entries of the internal operation: of a proceso, of anything with a
    ''' proceso_id (transferencia, recibo...), or of a list of them.
    ''' </summary>
    Public Shared Sub reporteOperacionInterna(origen As Object, ses As ClsVariablesSesion)
        Dim ids As New List(Of Integer)
        ' A String is IEnumerable too, so it is excluded and, like any single object, wrapped in a
        ' one-item array.
        Dim items As IEnumerable = If(TypeOf origen Is IEnumerable AndAlso Not TypeOf origen Is String, CType(origen, IEnumerable), {origen})
        For Each o In items
            If o Is Nothing Then Continue For
            ' Anything other than a proceso is read through proceso_id by late binding, so an
            ' object lacking that member fails at run time.
            ids.Add(If(TypeOf o Is proceso, CType(o, proceso).id, CInt(o.proceso_id)))
        Next
        ' Drops unset ids and repeats: {5, 0, 5, 7} becomes {5, 7}.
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

    ''' <summary>
    ''' The report as a PDF file: its title, header lines and one text line per row (the row's
    ''' public properties, "|" separated), 60 lines per page, Helvetica 9. nombre is the file name
    ''' shown as the PDF title; abrir is not used here (the caller saves or sends the bytes).
    ''' </summary>
    Public Shared Function ReporteToPDFBytes(rpt As Telerik.Reporting.Report, nombre As String, abrir As Boolean) As Byte()
        Dim lineas As New List(Of String)
        If rpt.DocumentName <> "" Then lineas.Add(rpt.DocumentName)
        lineas.AddRange(rpt.Encabezado)
        lineas.Add("")
        Dim datos = rpt.DataSource
        If datos IsNot Nothing AndAlso Not TypeOf datos Is IEnumerable Then datos = {datos}
        If datos IsNot Nothing Then
            For Each fila In CType(datos, IEnumerable)
                Dim props = fila.GetType().GetProperties()
                ' Convert.ToString turns a Nothing value into empty text, leaving an empty field
                ' between separators.
                lineas.Add(String.Join(" | ", props.Select(Function(p) Convert.ToString(p.GetValue(fila)))))
            Next
        End If
        ' Windows-1252 matches the font's WinAnsiEncoding, and the same encoding both counts each
        ' stream's Length and writes the bytes, so lengths and offsets agree.
        Dim enc = Text.Encoding.GetEncoding(1252)
        Dim objetos As New List(Of String)
        ' Chunks of 60 lines, with at least one page: 130 lines give Ceiling(2.17) = 3 pages of
        ' 60, 60 and 10 lines.
        Dim paginas = Enumerable.Range(0, Math.Max(1, CInt(Math.Ceiling(lineas.Count / 60)))).Select(Function(i) lineas.Skip(i * 60).Take(60).ToList).ToList
        ' 1 catalog, 2 pages, 3 font, then a page and its content per page.
        objetos.Add("<< /Type /Catalog /Pages 2 0 R >>")
        ' Page k, counted from 0, is object 4 + 2k and its content 5 + 2k; with 3 pages Kids lists
        ' 4, 6 and 8.
        objetos.Add("<< /Type /Pages /Kids [" & String.Join(" ", paginas.Select(Function(p, i) (4 + i * 2) & " 0 R")) & "] /Count " & paginas.Count & " >>")
        objetos.Add("<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>")
        For Each pag In paginas
            ' Text starts at x 40, y 800 on the A4 page with 12-point leading; each ' operator
            ' moves to the next line before showing its string.
            Dim sb As New Text.StringBuilder("BT /F1 9 Tf 40 800 Td 12 TL" & vbLf)
            For Each l In pag
                ' Backslashes are escaped before parentheses, or the backslashes added for them
                ' would be doubled: a(b)\ becomes a\(b\)\\.
                sb.Append("(" & l.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)") & ") '" & vbLf)
            Next
            sb.Append("ET")
            ' Before this Add, objetos.Count equals the last object's number, so Count + 2 is the
            ' content stream added right after this page.
            objetos.Add("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Resources << /Font << /F1 3 0 R >> >> /Contents " & (objetos.Count + 2) & " 0 R >>")
            objetos.Add("<< /Length " & enc.GetByteCount(sb.ToString) & " >>" & vbLf & "stream" & vbLf & sb.ToString & vbLf & "endstream")
        Next
        Using ms As New IO.MemoryStream
            Dim escribir = Sub(s As String)
                               Dim b = enc.GetBytes(s)
                               ms.Write(b, 0, b.Length)
                           End Sub
            escribir("%PDF-1.4" & vbLf & "% " & nombre & vbLf)
            Dim posiciones As New List(Of Long)
            For i = 0 To objetos.Count - 1
                posiciones.Add(ms.Position)
                escribir((i + 1) & " 0 obj" & vbLf & objetos(i) & vbLf & "endobj" & vbLf)
            Next
            Dim xref = ms.Position
            ' Entry 0 is the free list head; each entry is exactly 20 bytes: ten-digit offset,
            ' five-digit generation, type letter, space and LF.
            escribir("xref" & vbLf & "0 " & (objetos.Count + 1) & vbLf & "0000000000 65535 f " & vbLf)
            For Each p In posiciones
                escribir(p.ToString("0000000000") & " 00000 n " & vbLf)
            Next
            ' startxref holds the offset saved just before xref was written, and Size counts
            ' object 0 as well.
            escribir("trailer" & vbLf & "<< /Size " & (objetos.Count + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF")
            Return ms.ToArray()
        End Using
    End Function
End Class
