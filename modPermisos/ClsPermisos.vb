Imports modEntities

''' <summary>The rights of the session's user (usuario_autorizado), and the forms the user may open.</summary>
Public Class ClsPermisos

    ''' <summary>
    ''' True when the user holds the right; otherwise, with pedirAutorizacion, a user who holds it
    ''' may authorise the action (FrmAutorizar). A right asked for the first time is created with
    ''' its description.
    ''' </summary>
    Public Shared Function EstaAutorizadoPara(usuario As usuario, permiso As String, pedirAutorizacion As Boolean,
                                              grupo As String, descripcion As String) As Boolean
        If usuario_autorizado.EstaAutorizado(permiso, descripcion, If(usuario Is Nothing, 0, usuario.id)) Then Return True
        If Not pedirAutorizacion Then Return False
        Using frm As New FrmAutorizar(ClsVariablesSesion.Instancia, permiso, "")
            Return frm.ShowDialog() = DialogResult.OK
        End Using
    End Function

    ''' <summary>The right that opens a form: "FORMULARIO " and the form's class name.</summary>
    Private Shared Function PermisoForm(frm As Form) As String
        Return "FORMULARIO " & frm.GetType().Name.ToUpper
    End Function

    ''' <summary>True when the session's user may open the form: a superuser, or one who holds its right.</summary>
    Public Shared Function getPermisoForm(frm As Form) As Boolean
        Dim u = ClsVariablesSesion.Instancia.Usuario
        If u.superusuario Then Return True
        Return usuario_autorizado.EstaAutorizado(PermisoForm(frm), "Abrir el formulario " & frm.GetType().Name, u.id)
    End Function

    ''' <summary>
    ''' The form to show: the form itself when the user may open it (or, with pedirAutorizacion,
    ''' when a user who may authorises it); else a form that tells so and closes with Cancel.
    ''' </summary>
    Public Shared Function loadForm(frm As Form, pedirAutorizacion As Boolean) As Form
        If getPermisoForm(frm) Then Return frm
        If pedirAutorizacion Then
            Using aut As New FrmAutorizar(ClsVariablesSesion.Instancia, PermisoForm(frm), "")
                If aut.ShowDialog() = DialogResult.OK Then Return frm
            End Using
        End If
        frm.Dispose()
        Dim sinPermiso As New Form With {.Name = "FrmSinPermiso", .Text = "Sin permiso", .Size = New Size(1, 1)}
        AddHandler sinPermiso.Shown, Sub(s, e)
                                         MessageBox.Show("No tiene permiso para abrir este formulario.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                         sinPermiso.DialogResult = DialogResult.Cancel
                                     End Sub
        Return sinPermiso
    End Function

    ''' <summary>loadForm for a form that the ERP's main window would host; asks for authorisation.</summary>
    Public Shared Function loadMForm(frm As Form) As Form
        Return loadForm(frm, True)
    End Function
End Class
