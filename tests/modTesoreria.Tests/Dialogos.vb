Imports System.Reflection

''' <summary>
''' Answers the MessageBoxes and dialogs that the code opens while a test runs: under Mono an open
''' MessageBox is a Form (MessageBoxForm) in Application.OpenForms, and a WinForms Timer ticks in
''' its message loop. Each dialog that opens takes the next answer: a DialogResult clicks that
''' button; an Action(Of Form) works the dialog itself. Mensajes keeps each MessageBox's text.
''' </summary>
Public Class Dialogos
    Implements IDisposable

    Public ReadOnly Property Mensajes As New List(Of String)
    Private ReadOnly _respuestas As New Queue(Of Object)
    Private ReadOnly _atendidos As New HashSet(Of Form)
    Private ReadOnly _abiertos As HashSet(Of Form)
    Private WithEvents _timer As New Timer With {.Interval = 50}

    Public Sub New(ParamArray respuestas As Object())
        For Each r In respuestas
            _respuestas.Enqueue(r)
        Next
        _abiertos = New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        _timer.Start()
    End Sub

    ''' <summary>Opens a form the way the start does, shown and loaded.</summary>
    Public Shared Function Abrir(Of F As Form)(frm As F) As F
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    Private Sub _timer_Tick(sender As Object, e As EventArgs) Handles _timer.Tick
        ' A MessageBox goes first: one shown while a dialog loads comes before that dialog's answer.
        For Each frm In Application.OpenForms.Cast(Of Form).OrderBy(Function(f) If(f.GetType().Name = "MessageBoxForm", 0, 1)).ToList()
            If _abiertos.Contains(frm) OrElse _atendidos.Contains(frm) OrElse Not frm.Visible Then Continue For
            If frm.GetType().Name = "MessageBoxForm" Then
                Mensajes.Add(TextoDe(frm))
            ElseIf Not frm.Modal Then
                Continue For
            End If
            _atendidos.Add(frm)
            Dim respuesta = If(_respuestas.Count > 0, _respuestas.Dequeue(), DialogResult.OK)
            If TypeOf respuesta Is DialogResult Then
                Responder(frm, CType(respuesta, DialogResult))
            Else
                CType(respuesta, Action(Of Form))(frm)
            End If
            Return
        Next
    End Sub

    Private Shared Function TextoDe(frm As Form) As String
        Dim campo = frm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return If(campo Is Nothing, frm.Text, CStr(campo.GetValue(frm)))
    End Function

    ''' <summary>Clicks the dialog's button of that result, or closes it with that result.</summary>
    Public Shared Sub Responder(frm As Form, resultado As DialogResult)
        Dim boton = Botones(frm).FirstOrDefault(Function(b) b.DialogResult = resultado)
        If boton IsNot Nothing Then
            boton.PerformClick()
        Else
            frm.DialogResult = resultado
        End If
    End Sub

    Private Shared Iterator Function Botones(c As Control) As IEnumerable(Of Button)
        For Each hijo As Control In c.Controls
            If TypeOf hijo Is Button Then Yield CType(hijo, Button)
            For Each b In Botones(hijo)
                Yield b
            Next
        Next
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Stop()
        _timer.Dispose()
    End Sub
End Class

''' <summary>Finds controls on a form built in code, by type and text.</summary>
Public Module Controles
    Public Function Buscar(Of T As Control)(padre As Control, Optional texto As String = Nothing) As T
        For Each hijo As Control In padre.Controls
            If TypeOf hijo Is T AndAlso (texto Is Nothing OrElse hijo.Text = texto) Then Return CType(hijo, T)
            Dim hallado = Buscar(Of T)(hijo, texto)
            If hallado IsNot Nothing Then Return hallado
        Next
        Return Nothing
    End Function

    ''' <summary>In a dialog with one grid, selects the row whose cells hold the text, then clicks Aceptar.</summary>
    Public Function ElegirFila(texto As String) As Action(Of Form)
        Return Sub(frm)
                   Dim dgv = Buscar(Of DataGridView)(frm)
                   Dim fila = dgv.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells.Cast(Of DataGridViewCell).Any(Function(c) CStr(c.FormattedValue) = texto))
                   dgv.CurrentCell = fila.Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
                   Buscar(Of Button)(frm, "Aceptar").PerformClick()
               End Sub
    End Function

    ''' <summary>Makes the grid's last row the current one, as a user's click does (a search from there leaves fewer rows).</summary>
    Public Sub IrAUltimaFila(dgv As DataGridView)
        dgv.CurrentCell = dgv.Rows(dgv.Rows.Count - 1).Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
    End Sub
End Module
