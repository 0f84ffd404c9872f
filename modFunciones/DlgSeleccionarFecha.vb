''' <summary>Asks for a date; on OK, Tag holds it.</summary>
Public Class DlgSeleccionarFecha
    Inherits Form

    ''' <summary>
    ''' The Short format shows only the date, so the user picks a day while the time comes from the
    ''' date that was given.
    ''' </summary>
    Friend WithEvents dtpFecha As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Location = New Point(12, 14), .Width = 150, .Name = "dtpFecha"}
    ''' <summary>
    ''' Because its DialogResult is OK, the dialog closes with OK as soon as the Click handler below
    ''' has run.
    ''' </summary>
    Friend WithEvents btnAceptar As New Button With {.Text = "Aceptar", .Location = New Point(12, 48), .Name = "btnAceptar", .DialogResult = DialogResult.OK}
    Friend WithEvents btnCancelar As New Button With {.Text = "Cancelar", .Location = New Point(96, 48), .Name = "btnCancelar", .DialogResult = DialogResult.Cancel}

    Public Sub New(fecha As Date)
        Name = "DlgSeleccionarFecha"
        Text = "Seleccionar Fecha"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(190, 84)
        MaximizeBox = False
        MinimizeBox = False
        Controls.AddRange({dtpFecha, btnAceptar, btnCancelar})
        AcceptButton = btnAceptar
        CancelButton = btnCancelar
        ' Dates at or before the picker's MinDate, such as an unset Date, are ignored, and the
        ' picker keeps its default value.
        If fecha > dtpFecha.MinDate Then dtpFecha.Value = fecha
        ' Tag starts with the initial value, so a Cancel leaves it unchanged, and OK takes its
        ' time of day from it.
        Tag = dtpFecha.Value
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        ' Keeps the time of day of the date given, so only the day changes.
        Dim original = CDate(Tag)
        ' For example, a start of 3/5 14:30 with 3/9 picked gives 3/9 14:30.
        Tag = dtpFecha.Value.Date.Add(original.TimeOfDay)
    End Sub
End Class
