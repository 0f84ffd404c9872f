''' <summary>
''' A search box for a grid: typing selects the first row from the current one whose visible cells
''' contain the text; Enter or F3 goes on to the next, Esc hides it (unless shown always).
''' Hosts set Grilla and show it (F3) or call mostrarSiempre(True).
''' </summary>
Public Class GridFinder
    Inherits UserControl

    Private ReadOnly lblBuscar As New Label With {.Text = "Buscar:", .AutoSize = True, .Location = New Point(3, 6)}
    Protected Friend WithEvents txtBuscar As New TextBox With {.Location = New Point(52, 3), .Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top}
    Protected Friend WithEvents btnCerrar As New Button With {.Text = "X", .Size = New Size(22, 22), .Anchor = AnchorStyles.Right Or AnchorStyles.Top, .FlatStyle = FlatStyle.Flat}
    Private _siempre As Boolean

    Public Property Grilla As DataGridView

    Public Sub New()
        Size = New Size(225, 30)
        txtBuscar.Width = Width - 52 - 30
        btnCerrar.Location = New Point(Width - 25, 2)
        Controls.AddRange(New Control() {lblBuscar, txtBuscar, btnCerrar})
        Visible = False
    End Sub

    ''' <summary>True keeps the finder shown, with no close button.</summary>
    Public Sub mostrarSiempre(valor As Boolean)
        _siempre = valor
        btnCerrar.Visible = Not valor
        If valor Then Visible = True
    End Sub

    Protected Overrides Sub OnVisibleChanged(e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Visible Then
            BringToFront()
            txtBuscar.Focus()
            txtBuscar.SelectAll()
        End If
    End Sub

    ''' <summary>Selects the first row from desde on (wrapping round) that holds the text; -1 when none.</summary>
    Public Function Buscar(texto As String, desde As Integer) As Integer
        If Grilla Is Nothing OrElse String.IsNullOrEmpty(texto) OrElse Grilla.Rows.Count = 0 Then Return -1
        Dim n = Grilla.Rows.Count
        For k = 0 To n - 1
            Dim fila = Grilla.Rows((Math.Max(desde, 0) + k) Mod n)
            If fila.IsNewRow OrElse Not fila.Visible Then Continue For
            For Each celda As DataGridViewCell In fila.Cells
                If celda.Visible AndAlso celda.FormattedValue IsNot Nothing AndAlso
                   celda.FormattedValue.ToString().IndexOf(texto, StringComparison.CurrentCultureIgnoreCase) >= 0 Then
                    Grilla.CurrentCell = celda
                    Return fila.Index
                End If
            Next
        Next
        Return -1
    End Function

    Private Function FilaActual() As Integer
        Return If(Grilla Is Nothing OrElse Grilla.CurrentRow Is Nothing, 0, Grilla.CurrentRow.Index)
    End Function

    Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
        Buscar(txtBuscar.Text, FilaActual())
    End Sub

    Private Sub txtBuscar_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBuscar.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter, Keys.F3
                Buscar(txtBuscar.Text, FilaActual() + 1)
                e.SuppressKeyPress = True
            Case Keys.Escape
                If Not _siempre Then Visible = False
                If Grilla IsNot Nothing Then Grilla.Focus()
                e.SuppressKeyPress = True
        End Select
    End Sub

    Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
        Visible = False
    End Sub
End Class
