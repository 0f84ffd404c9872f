' Stand-in for Telerik Reporting (Telerik.Reporting.Report), which is not served here.
' A report is a plain object with a data source; the ERP's own reports (modReportes) fill it in
' CargarDatos. No Telerik.Reporting.Drawing namespace is defined: code that imports
' Telerik.Reporting keeps binding Drawing.Color to System.Drawing.
Namespace Telerik.Reporting

    ''' <summary>A report: its title and the rows it shows.</summary>
    Public Class Report
        Public Property Name As String = ""
        Public Property DocumentName As String = ""
        ''' <summary>Lines of text printed above the rows (the report's header).</summary>
        Public Property Encabezado As New List(Of String)
        ''' <summary>The rows: a list of objects, or a single object.</summary>
        Public Property DataSource As Object
    End Class

End Namespace
