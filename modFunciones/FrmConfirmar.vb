''' <summary>
''' A question with the buttons of a MessageBoxButtons whose captions the caller can change
''' (SetTextoBoton1/2/3, left to right). ShowDialog returns the result of the button clicked.
''' </summary>
Public Class FrmConfirmar
    Inherits Form

    Friend lblMensaje As New Label With {.Dock = DockStyle.Fill, .Padding = New Padding(8), .TextAlign = ContentAlignment.MiddleLeft}
    Friend picIcono As New PictureBox With {.Dock = DockStyle.Left, .Width = 48, .SizeMode = PictureBoxSizeMode.CenterImage}
    ''' <summary>
    ''' Holds the buttons in left-to-right order, with index 0 leftmost, and that is the order
    ''' SetTexto indexes.
    ''' </summary>
    Private ReadOnly _botones As New List(Of Button)

    Public Sub New(mensaje As String, titulo As String, botones As MessageBoxButtons, predeterminado As DialogResult,
                   Optional conIcono As Boolean = False, Optional siempreAdelante As Boolean = False)
        Text = titulo
        Size = New Size(460, 180)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        TopMost = siempreAdelante
        lblMensaje.Text = mensaje

        ' Each MessageBoxButtons value maps to its results in reading order; OK and any unlisted
        ' value give a single OK button.
        Dim resultados As DialogResult()
        Select Case botones
            Case MessageBoxButtons.OKCancel : resultados = {DialogResult.OK, DialogResult.Cancel}
            Case MessageBoxButtons.AbortRetryIgnore : resultados = {DialogResult.Abort, DialogResult.Retry, DialogResult.Ignore}
            Case MessageBoxButtons.YesNoCancel : resultados = {DialogResult.Yes, DialogResult.No, DialogResult.Cancel}
            Case MessageBoxButtons.YesNo : resultados = {DialogResult.Yes, DialogResult.No}
            Case MessageBoxButtons.RetryCancel : resultados = {DialogResult.Retry, DialogResult.Cancel}
            Case Else : resultados = {DialogResult.OK}
        End Select
        ' With right-to-left flow, the first control added sits at the right edge.
        Dim panel As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
        For Each r In resultados
            Dim b As New Button With {.Text = Textos(r), .DialogResult = r, .AutoSize = True}
            _botones.Add(b)
            ' AcceptButton is set only when predeterminado is among the results; otherwise no
            ' default exists, and OnShown focuses nothing.
            If r = predeterminado Then AcceptButton = b
            ' Escape answers Cancel when it exists and otherwise No, so YesNo maps Escape to No,
            ' while AbortRetryIgnore and a lone OK have no cancel button.
            If r = DialogResult.Cancel OrElse (r = DialogResult.No AndAlso Not resultados.Contains(DialogResult.Cancel)) Then CancelButton = b
        Next
        ' Adding in reverse puts the first result on the left: YesNoCancel adds Cancel, No and
        ' then Yes, which reads Yes, No, Cancel from left to right.
        For i = _botones.Count - 1 To 0 Step -1
            panel.Controls.Add(_botones(i))
        Next
        ' The Fill label is added first so it is docked last and takes only the space left by the
        ' icon and the bottom panel.
        Controls.Add(lblMensaje)
        If conIcono Then
            picIcono.Image = SystemIcons.Question.ToBitmap()
            Controls.Add(picIcono)
        End If
        Controls.Add(panel)
    End Sub

    ''' <summary>
    ''' Spanish captions; OK and any other result read "Aceptar".
    ''' </summary>
    Private Shared Function Textos(r As DialogResult) As String
        Select Case r
            Case DialogResult.Yes : Return "Sí"
            Case DialogResult.No : Return "No"
            Case DialogResult.Cancel : Return "Cancelar"
            Case DialogResult.Abort : Return "Anular"
            Case DialogResult.Retry : Return "Reintentar"
            Case DialogResult.Ignore : Return "Omitir"
            Case Else : Return "Aceptar"
        End Select
    End Function

    Public Sub SetTextoBoton1(texto As String)
        SetTexto(0, texto)
    End Sub

    Public Sub SetTextoBoton2(texto As String)
        SetTexto(1, texto)
    End Sub

    Public Sub SetTextoBoton3(texto As String)
        SetTexto(2, texto)
    End Sub

    Private Sub SetTexto(i As Integer, texto As String)
        ' An index past the last button is ignored, so SetTextoBoton3 on a two-button form does
        ' nothing.
        If i < _botones.Count Then _botones(i).Text = texto
    End Sub

    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)
        ' The cast holds because only Buttons are ever assigned as AcceptButton; focusing it makes
        ' Enter or Space answer the default.
        If AcceptButton IsNot Nothing Then CType(AcceptButton, Button).Focus()
    End Sub
End Class
