Imports modEntities
Imports modEstilos
Imports modFunciones

''' <summary>
''' The entry of a third-party cheque (TERCERO): amount, dates, number, bank, holder, payee and
''' E-Cheq. It saves nothing: OK returns the cheque in Tag, and the caller stores it.
''' </summary>
Public Class FrmCheque
    Inherits Form

    Friend WithEvents txtImporte As New TextBox With {.Name = "txtImporte", .Width = 110, .TextAlign = HorizontalAlignment.Right}
    Friend WithEvents dtpEmision As New DateTimePicker With {.Name = "dtpEmision", .Format = DateTimePickerFormat.Short, .Width = 110}
    Friend WithEvents dtpVencimiento As New DateTimePicker With {.Name = "dtpVencimiento", .Format = DateTimePickerFormat.Short, .Width = 110}
    Friend WithEvents txtNroCheque As New TextBox With {.Name = "txtNroCheque", .Width = 140}
    Friend WithEvents txtBanco As New TextBox With {.Name = "txtBanco", .Width = 240}
    Friend WithEvents txtTitular As New TextBox With {.Name = "txtTitular", .Width = 240}
    Friend WithEvents txtPagueseA As New TextBox With {.Name = "txtPagueseA", .Width = 240}
    Friend WithEvents chkECheq As New CheckBox With {.Name = "chkECheq", .Text = "E-Cheq", .AutoSize = True}
    Friend WithEvents btnAceptar As New Button With {.Name = "btnAceptar", .Text = "Aceptar"}
    ''' <summary>
    ''' CausesValidation is False so Cancelar closes the dialog even while a field holds invalid
    ''' input. Its DialogResult closes the form without running btnAceptar_Click, so Cheque is left
    ''' unchanged.
    ''' </summary>
    Friend WithEvents btnCancelar As New Button With {.Name = "btnCancelar", .Text = "Cancelar", .DialogResult = DialogResult.Cancel, .CausesValidation = False}
    ''' <summary>
    ''' The validating handlers set or clear one error per control. btnAceptar_Click also calls them
    ''' directly, so this provider can show every failing field at once.
    ''' </summary>
    Friend erpError As New ErrorProvider With {.BlinkStyle = ErrorBlinkStyle.NeverBlink}

    ''' <summary>
    ''' cheque must be a reference type for the If coalesce below. So when the caller passes a
    ''' cheque, OK writes the entered values into that same object.
    ''' </summary>
    Private Cheque As cheque

    ''' <summary>With a cheque, its data are shown and edited; with Nothing, a new cheque.</summary>
    Public Sub New(sesion As ClsVariablesSesion, chq As cheque)
        ' A Nothing session keeps the shared instance already set, which FrmCheque_Load then uses
        ' for styling.
        If sesion IsNot Nothing Then ClsVariablesSesion.Instancia = sesion
        Cheque = If(chq, New cheque With {.fecha_emision = ClsMain.FechaHoy, .vencimiento = ClsMain.FechaHoy})
        Text = "Cheque de Tercero"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ' Focus may leave a field that fails validation, and its error icon stays until the field
        ' is corrected.
        AutoValidate = AutoValidate.EnableAllowFocusChange
        ClientSize = New Size(400, 300)

        Dim tabla As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .Padding = New Padding(10)}
        tabla.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 120))
        tabla.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
        Dim filas = New List(Of KeyValuePair(Of String, Control)) From {
            New KeyValuePair(Of String, Control)("Importe:", txtImporte),
            New KeyValuePair(Of String, Control)("Fecha Emisión:", dtpEmision),
            New KeyValuePair(Of String, Control)("Fecha de Pago:", dtpVencimiento),
            New KeyValuePair(Of String, Control)("Cheque Nro:", txtNroCheque),
            New KeyValuePair(Of String, Control)("Banco:", txtBanco),
            New KeyValuePair(Of String, Control)("Titular:", txtTitular),
            New KeyValuePair(Of String, Control)("Paguese a:", txtPagueseA),
            New KeyValuePair(Of String, Control)("", chkECheq)}
        ' The table has two columns and fills left to right, so each label lands in column 0 and
        ' its control in column 1, one row per pair. The E-Cheq box gets an empty label.
        For Each f In filas
            tabla.Controls.Add(New Label With {.Text = f.Key, .AutoSize = True, .Anchor = AnchorStyles.Right})
            tabla.Controls.Add(f.Value)
        Next
        Dim botones As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
        ' With right-to-left flow, Cancelar, added first, sits at the right edge and Aceptar sits
        ' to its left.
        botones.Controls.AddRange(New Control() {btnCancelar, btnAceptar})
        ' The table is added first, so it is docked last: the button strip takes its height at the
        ' bottom and the Fill table takes the rest.
        Controls.AddRange(New Control() {tabla, botones})
        AcceptButton = btnAceptar
        CancelButton = btnCancelar
    End Sub

    Private Sub FrmCheque_Load(sender As Object, e As EventArgs) Handles Me.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        With Cheque
            ' A zero amount shows as an empty box, so a new cheque makes the user type one. IIf
            ' returns Object, and the number becomes text on assignment.
            txtImporte.Text = IIf(.importe = 0, "", .importe)
            ' The picker does not take the empty date 1900-01-01.
            dtpEmision.Value = IIf(.fecha_emision < dtpEmision.MinDate, ClsMain.FechaHoy, .fecha_emision)
            dtpVencimiento.Value = IIf(.vencimiento < dtpVencimiento.MinDate, ClsMain.FechaHoy, .vencimiento)
            txtNroCheque.Text = .nro_cheque
            txtBanco.Text = .banco
            txtTitular.Text = .titular_cuenta
            txtPagueseA.Text = .paguese_a
            chkECheq.Checked = .e_cheq
        End With
    End Sub

    Private Sub txtImporte_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtImporte.KeyPress
        ' The character returned by contDecimal replaces the typed one.
        e.KeyChar = contDecimal(sender, e.KeyChar, False, 2)
    End Sub

    Private Sub txtImporte_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtImporte.Validating
        ' OrElse keeps CDec from running on non-numeric text. Empty text, 0 and negative amounts
        ' all fail.
        If Not IsNumeric(txtImporte.Text) OrElse CDec(txtImporte.Text) <= 0 Then
            erpError.SetError(txtImporte, "El importe debe ser mayor a cero.")
            e.Cancel = True
        Else
            erpError.SetError(txtImporte, Nothing)
        End If
    End Sub

    Private Sub txtNroCheque_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtNroCheque.Validating
        ' Text made only of spaces counts as empty.
        If txtNroCheque.Text.Trim.Length = 0 Then
            erpError.SetError(txtNroCheque, "Indique el número del cheque")
            e.Cancel = True
        Else
            erpError.SetError(txtNroCheque, Nothing)
        End If
    End Sub

    Private Sub txtBanco_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtBanco.Validating
        If txtBanco.Text.Trim.Length = 0 Then
            erpError.SetError(txtBanco, "Indique el banco")
            e.Cancel = True
        Else
            erpError.SetError(txtBanco, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' One handler serves both pickers, and the error always goes on the due-date picker. Equal
    ''' dates pass, because only an earlier due date fails, and Date drops the time part.
    ''' </summary>
    Private Sub dtpFechas_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles dtpEmision.Validating, dtpVencimiento.Validating
        If dtpVencimiento.Value.Date < dtpEmision.Value.Date Then
            erpError.SetError(dtpVencimiento, "El vencimiento debe ser posterior a la emisión")
            e.Cancel = True
        Else
            erpError.SetError(dtpVencimiento, Nothing)
        End If
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        ' Under Mono ValidateChildren stops at the first field that fails, so each check runs here.
        Dim ev As New System.ComponentModel.CancelEventArgs
        ' All four handlers share one CancelEventArgs. Each sets Cancel on failure but none resets
        ' it, so one failure keeps Cancel True while every field still gets its own error set or
        ' cleared.
        txtImporte_Validating(txtImporte, ev)
        dtpFechas_Validating(dtpVencimiento, ev)
        txtNroCheque_Validating(txtNroCheque, ev)
        txtBanco_Validating(txtBanco, ev)
        If ev.Cancel Then Return
        With Cheque
            .importe = CDec(txtImporte.Text)
            .fecha_emision = dtpEmision.Value.Date
            .vencimiento = dtpVencimiento.Value.Date
            .nro_cheque = txtNroCheque.Text.Trim
            .banco = txtBanco.Text.Trim
            ' Holder and payee are not validated and may be stored empty.
            .titular_cuenta = txtTitular.Text.Trim
            .paguese_a = txtPagueseA.Text.Trim
            .e_cheq = chkECheq.Checked
            ' The owner is set to TERCERO on every accept, whatever the loaded cheque held.
            .pertenece = "TERCERO"
        End With
        ' Tag and Cheque refer to the same object. Setting DialogResult closes the modal dialog,
        ' and the caller then reads Tag.
        Tag = Cheque
        DialogResult = DialogResult.OK
    End Sub
End Class
