Imports System.ComponentModel

''' <summary>
''' Asks the user for one value. With a tipo ("V" free text, "S" text, "F" date, "D" decimal,
''' "I" integer) OK leaves the typed value in Tag (String, Date, Decimal or Integer); with a list
''' it leaves the chosen item. limite, when above 0, is the largest number accepted.
''' </summary>
Public Class FrmIngresar
    Inherits Form

    Friend lblMensaje As New Label With {.Dock = DockStyle.Top, .Height = 48, .Padding = New Padding(6)}
    Friend lblEtiqueta As New Label With {.AutoSize = True, .Location = New Point(8, 60)}
    ''' <summary>
    ''' Exactly one of these three input controls is created, chosen by the constructor used, and
    ''' whichever is not Nothing selects the branch in OnLoad and in btnAceptar_Click.
    ''' </summary>
    Friend txtValor As TextBox
    Friend dtpValor As DateTimePicker
    Friend cbxValor As ComboBox
    Friend WithEvents btnAceptar As New Button With {.Text = "Aceptar"}
    Friend WithEvents btnCancelar As New Button With {.Text = "Cancelar", .DialogResult = DialogResult.Cancel}

    Private ReadOnly _tipo As Char
    Private ReadOnly _limite As Decimal
    ''' <summary>
    ''' Read only for text input; the list constructor keeps the default True.
    ''' </summary>
    Private ReadOnly _obligatorio As Boolean = True
    ''' <summary>
    ''' Kept as text so it can be compared with each item's value by its string form.
    ''' </summary>
    Private ReadOnly _seleccionado As String

    ''' <summary>
    ''' Builds the shared layout and buttons, and both public constructors call it first.
    ''' </summary>
    Private Sub New(mensaje As String, etiqueta As String)
        Text = etiqueta
        Size = New Size(420, 190)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        lblMensaje.Text = mensaje
        lblEtiqueta.Text = etiqueta
        Dim botones As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 34}
        ' Right-to-left flow puts Cancelar at the right edge with Aceptar to its left.
        botones.Controls.AddRange(New Control() {btnCancelar, btnAceptar})
        Controls.AddRange(New Control() {lblEtiqueta, lblMensaje, botones})
        ' Enter clicks Aceptar, except in a "V" box, where AcceptsReturn makes Enter insert a new
        ' line.
        AcceptButton = btnAceptar
        CancelButton = btnCancelar
    End Sub

    Public Sub New(mensaje As String, etiqueta As String, valor As Object, tipo As Char, Optional limite As Decimal = 0D,
                   Optional obligatorio As Boolean = True, Optional cancelable As Boolean = True)
        Me.New(mensaje, etiqueta)
        ' Lower-case codes work too: "d" behaves as "D".
        _tipo = Char.ToUpper(tipo)
        _limite = limite
        _obligatorio = obligatorio
        btnCancelar.Visible = cancelable
        If _tipo = "F"c Then
            dtpValor = New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Location = New Point(110, 56), .Width = 140}
            ' A value that is not a date, or is before MinDate, leaves the picker at its default.
            If IsDate(valor) AndAlso CDate(valor) >= dtpValor.MinDate Then dtpValor.Value = CDate(valor)
            Controls.Add(dtpValor)
        Else
            txtValor = New TextBox With {.Location = New Point(110, 56), .Width = 290, .Text = If(valor Is Nothing, "", CStr(valor))}
            If _tipo = "V"c Then
                txtValor.Multiline = True
                txtValor.Height = 60
                txtValor.ScrollBars = ScrollBars.Vertical
                txtValor.AcceptsReturn = True
                ' Makes the form taller to fit the three-line box.
                Height += 40
            End If
            If _tipo = "D"c OrElse _tipo = "I"c Then
                txtValor.TextAlign = HorizontalAlignment.Right
                ' Each typed key goes through contDecimal, with the integer flag set for "I", and
                ' the character it returns replaces the typed one.
                AddHandler txtValor.KeyPress, Sub(s, e) e.KeyChar = contDecimal(s, e.KeyChar, _tipo = "I"c, 4)
            End If
            Controls.Add(txtValor)
        End If
    End Sub

    Public Sub New(mensaje As String, etiqueta As String, lista As IList, valueMember As String, displayMember As String, seleccionado As Object)
        Me.New(mensaje, etiqueta)
        ' For example, seleccionado 5 matches an item whose value member is 5, whether that value
        ' is stored as an Integer or a String.
        _seleccionado = Convert.ToString(seleccionado)
        cbxValor = New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(110, 56), .Width = 290}
        Controls.Add(cbxValor)
        cbxValor.ValueMember = valueMember
        cbxValor.DisplayMember = displayMember
        ' The display and value members are set before binding, so the list shows the right text
        ' from the start.
        cbxValor.DataSource = lista
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        If cbxValor IsNot Nothing Then
            ' Binding a DataSource selects the first item, so this clears it, and nothing is
            ' chosen unless a value matches.
            cbxValor.SelectedIndex = -1
            For i = 0 To cbxValor.Items.Count - 1
                If _seleccionado <> "" AndAlso Convert.ToString(ValorDe(cbxValor.Items(i))) = _seleccionado Then
                    cbxValor.SelectedIndex = i
                    Exit For
                End If
            Next
            ' A one-item list selects its only item when nothing matched.
            If cbxValor.SelectedIndex < 0 AndAlso cbxValor.Items.Count = 1 Then cbxValor.SelectedIndex = 0
        ElseIf txtValor IsNot Nothing Then
            ' Selecting the initial text lets typing replace it right away.
            txtValor.SelectAll()
            ActiveControl = txtValor
        End If
    End Sub

    Private Function ValorDe(item As Object) As Object
        ' The value member is found by a case-insensitive property lookup; with no ValueMember, or
        ' no such property, the item itself is its value.
        If item Is Nothing OrElse cbxValor.ValueMember = "" Then Return item
        Dim p = TypeDescriptor.GetProperties(item).Find(cbxValor.ValueMember, True)
        Return If(p Is Nothing, item, p.GetValue(item))
    End Function

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        If cbxValor IsNot Nothing Then
            ' The form stays open until an item is chosen.
            If cbxValor.SelectedItem Is Nothing Then
                MessageBox.Show("Debe seleccionar un elemento de la lista.", "Atención")
                Return
            End If
            Tag = cbxValor.SelectedItem
        ElseIf dtpValor IsNot Nothing Then
            ' .Date drops the time of day.
            Tag = dtpValor.Value.Date
        Else
            Dim texto = txtValor.Text.Trim()
            If texto = "" Then
                If _obligatorio Then
                    MessageBox.Show("Debe ingresar un valor.", "Atención")
                    Return
                End If
                ' An empty, optional answer still has the type its tipo promises: 0D for "D",
                ' Integer 0 for "I", and "" otherwise.
                Tag = If(_tipo = "D"c, CObj(0D), If(_tipo = "I"c, CObj(0), ""))
            ElseIf _tipo = "D"c OrElse _tipo = "I"c Then
                Dim numero As Decimal
                ' Parsing uses the current culture's number format.
                If Not Decimal.TryParse(texto, numero) Then
                    MessageBox.Show("El valor ingresado no es un número válido.", "Atención")
                    Return
                End If
                ' A limite of 0 means no limit, and only an upper bound is checked.
                If _limite > 0 AndAlso numero > _limite Then
                    MessageBox.Show("El valor no puede superar " & _limite & ".", "Atención")
                    Return
                End If
                ' CInt rounds halves to the even number, so 2.5 gives 2 and 3.5 gives 4.
                Tag = If(_tipo = "I"c, CObj(CInt(numero)), numero)
            Else
                Tag = texto
            End If
        End If
        ' Setting DialogResult closes the form with OK.
        DialogResult = DialogResult.OK
    End Sub
End Class
