' Stand-in for Telerik.ReportViewer.WinForms.ReportViewer, which is not served here.
' It shows a report's header as text and its data source as a read-only grid; a page renderer
' is not rebuilt.
Namespace Telerik.ReportViewer.WinForms

    ''' <summary>
    ''' Set Report, then call RefreshReport: the text box gets the document name and Encabezado
    ''' lines, and the grid binds DataSource, with a single object wrapped as one row.
    ''' </summary>
    Public Class ReportViewer
        Inherits UserControl

        Public ReadOnly txtEncabezado As New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Top, .Height = 120,
                                                         .ScrollBars = ScrollBars.Vertical, .Name = "txtEncabezado"}
        Public ReadOnly dgvDatos As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
                                                          .AllowUserToDeleteRows = False, .RowHeadersVisible = False, .Name = "dgvDatos",
                                                          .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells}

        Public Property Report As Telerik.Reporting.Report
        Public Property ShowExportButton As Boolean = True

        Public Sub New()
            Controls.Add(dgvDatos)
            Controls.Add(txtEncabezado)
        End Sub

        ''' <summary>Shows the report's header and rows.</summary>
        Public Sub RefreshReport()
            If Report Is Nothing Then
                txtEncabezado.Text = ""
                dgvDatos.DataSource = Nothing
                Return
            End If
            Dim lineas As New List(Of String)
            If Report.DocumentName <> "" Then lineas.Add(Report.DocumentName)
            lineas.AddRange(Report.Encabezado)
            txtEncabezado.Text = String.Join(Environment.NewLine, lineas)
            Dim datos = Report.DataSource
            If datos IsNot Nothing AndAlso Not TypeOf datos Is IList Then
                Dim unico As New ArrayList
                unico.Add(datos)
                datos = unico
            End If
            dgvDatos.DataSource = datos
        End Sub
    End Class

End Namespace
