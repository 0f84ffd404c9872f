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
End Class
