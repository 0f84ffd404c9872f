Imports modEntities
Imports modFunciones

''' <summary>The look every screen shares.</summary>
Public Class ClsEstilo
    ''' <summary>Gives the form the branch's icon.</summary>
    Public Shared Sub AplicarEstilo(frm As Form, sesion As ClsVariablesSesion)
        If sesion Is Nothing OrElse sesion.Sucursal Is Nothing Then Return
        Dim icono = Bytes2Icon(sesion.Sucursal.pic_icon)
        If icono IsNot Nothing Then frm.Icon = icono
    End Sub

    ''' <summary>The shared colours, by style name (any case).</summary>
    Private Shared ReadOnly Colores As New Dictionary(Of String, Color)(StringComparer.OrdinalIgnoreCase) From {
        {"ColorResaltado", Color.FromArgb(0, 102, 204)},
        {"ColorResaltado2", Color.FromArgb(204, 102, 0)},
        {"SEMAFORO_AZUL", Color.FromArgb(120, 170, 230)}}

    ''' <summary>Sets a colour property of the control (ForeColor, BackColor...) to the named style colour.</summary>
    Public Shared Sub AplicarPropiedad(ctrl As Control, propiedad As String, estilo As String)
        Dim color As Color
        If ctrl Is Nothing OrElse Not Colores.TryGetValue(estilo, color) Then Return
        CallByName(ctrl, propiedad, CallType.Let, color)
    End Sub

    ''' <summary>A style holder for one screen; it keeps the hot keys the screen registers.</summary>
    Public Sub New(Optional config As Object = Nothing)
    End Sub

    Public Sub AplicarEstilo(frm As Form, soloColores As Boolean)
        AplicarEstilo(frm, ClsVariablesSesion.Instancia)
    End Sub

    ''' <summary>The keys each action name answers to.</summary>
    Private Shared ReadOnly TeclasAccion As New Dictionary(Of String, Keys)(StringComparer.OrdinalIgnoreCase) From {
        {"NUEVO", Keys.Control Or Keys.N}, {"BUSCAR", Keys.F3}, {"CERRAR", Keys.Escape}}
    Private ReadOnly HotKeys As New Dictionary(Of Keys, ToolStripItem)

    ''' <summary>Starts (or stops) answering the registered hot keys on the form.</summary>
    Public Sub ManejarKeyDown(frm As Form, manejar As Boolean)
        If frm Is Nothing Then Return
        RemoveHandler frm.KeyDown, AddressOf Form_KeyDown
        If manejar Then
            frm.KeyPreview = True
            AddHandler frm.KeyDown, AddressOf Form_KeyDown
        End If
    End Sub

    ''' <summary>The keys every page has: Escape closes the form that hosts it.</summary>
    Public Sub HotKeysBasicas(pagina As TabPage, frm As Form)
        If frm Is Nothing Then Return
        Dim cerrar As New ToolStripMenuItem With {.Name = "hkCerrar" & pagina.Name}
        AddHandler cerrar.Click, Sub() frm.Close()
        HotKeys(TeclasAccion("CERRAR")) = cerrar
    End Sub

    ''' <summary>Makes the action's key click the item; the item's tooltip tells the key.</summary>
    Public Sub AddHotKey(frm As Form, item As ToolStripItem, accion As String, texto As String)
        Dim tecla As Keys
        If item Is Nothing OrElse Not TeclasAccion.TryGetValue(accion, tecla) Then Return
        HotKeys(tecla) = item
        item.ToolTipText = texto & " (" & New KeysConverter().ConvertToString(tecla) & ")"
    End Sub

    Private Sub Form_KeyDown(sender As Object, e As KeyEventArgs)
        Dim item As ToolStripItem = Nothing
        If HotKeys.TryGetValue(e.KeyData, item) AndAlso item.Enabled Then
            item.PerformClick()
            e.Handled = True
        End If
    End Sub
End Class
