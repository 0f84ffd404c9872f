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
End Class
