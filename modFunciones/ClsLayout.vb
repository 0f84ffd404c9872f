''' <summary>A small window with a progress bar, shown while a long task runs.</summary>
Public Class ClsLayout
    ''' <summary>
    ''' Holds the single progress window; each call to AbrirBarraProgreso replaces it.
    ''' </summary>
    Private frmProgreso As Form
    Private pbProgreso As ProgressBar

    Public Sub AbrirBarraProgreso(max As Integer, texto As String, estilo As ProgressBarStyle)
        ' Closing any earlier window first means a second call replaces the bar instead of
        ' stacking two windows.
        CerrarBarraProgreso()
        frmProgreso = New Form With {.FormBorderStyle = FormBorderStyle.FixedToolWindow, .ControlBox = False, .ShowInTaskbar = False,
                                     .StartPosition = FormStartPosition.CenterScreen, .Size = New Size(320, 80), .Text = texto, .TopMost = True}
        ' A max of 0 or less becomes 1, which keeps Maximum valid.
        pbProgreso = New ProgressBar With {.Dock = DockStyle.Fill, .Maximum = Math.Max(max, 1), .Style = estilo}
        frmProgreso.Controls.Add(pbProgreso)
        frmProgreso.Show()
        ' Lets the new window paint before the caller starts its long task on the UI thread.
        Application.DoEvents()
    End Sub

    Public Sub CerrarBarraProgreso()
        If frmProgreso Is Nothing Then Return
        frmProgreso.Close()
        frmProgreso.Dispose()
        ' Clearing the reference makes a repeated CerrarBarraProgreso harmless.
        frmProgreso = Nothing
    End Sub
End Class
