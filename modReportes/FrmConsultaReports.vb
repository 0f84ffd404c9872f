''' <summary>Shows a report in its viewer, modeless.</summary>
Public Class FrmConsultaReports
    Inherits Form

    ''' <summary>
    ''' Docked to fill the form, the viewer grows and shrinks with it, and it is public so callers
    ''' can reach it directly.
    ''' </summary>
    Public WithEvents ReportViewer1 As New Telerik.ReportViewer.WinForms.ReportViewer With {.Dock = DockStyle.Fill, .Name = "ReportViewer1"}

    Public Sub New()
        Name = "FrmConsultaReports"
        Text = "Consulta de Reportes"
        Size = New Size(900, 600)
        StartPosition = FormStartPosition.CenterScreen
        Controls.Add(ReportViewer1)
    End Sub

End Class
