Imports modEntities

''' <summary>
''' Asks for a user who holds the right to authorise the action: the user is chosen and confirms
''' by typing the login name. OK leaves the authorising usuario in Tag.
''' </summary>
Public Class FrmAutorizar
    Inherits Form

    Friend WithEvents lblMensaje As New Label With {.Name = "lblMensaje", .Location = New Point(12, 12), .Size = New Size(360, 48)}
    Friend WithEvents lblUsuario As New Label With {.Name = "lblUsuario", .Text = "Autoriza:", .Location = New Point(12, 70), .AutoSize = True}
    Friend WithEvents cbxUsuario As New ComboBox With {.Name = "cbxUsuario", .DropDownStyle = ComboBoxStyle.DropDownList,
                                                     .Location = New Point(110, 66), .Width = 262, .DisplayMember = "ApeyNom"}
    Friend WithEvents lblConfirmar As New Label With {.Name = "lblConfirmar", .Text = "Usuario (login):", .Location = New Point(12, 102), .AutoSize = True}
    Friend WithEvents txtUsuario As New TextBox With {.Name = "txtUsuario", .Location = New Point(110, 98), .Width = 262}
    Friend WithEvents btnAceptar As New Button With {.Name = "btnAceptar", .Text = "Aceptar", .Location = New Point(216, 136), .Width = 75}
    ''' <summary>
    ''' As CancelButton with DialogResult Cancel, a click or Esc closes the dialog without a
    ''' handler.
    ''' </summary>
    Friend WithEvents btnCancelar As New Button With {.Name = "btnCancelar", .Text = "Cancelar", .Location = New Point(297, 136), .Width = 75,
                                                    .DialogResult = DialogResult.Cancel}

    Private ReadOnly permiso As String

    Public Sub New(ses As ClsVariablesSesion, permiso As String, texto As String)
        ' A given session replaces the shared instance that Load uses for style; Nothing keeps the
        ' current one.
        If ses IsNot Nothing Then ClsVariablesSesion.Instancia = ses
        Me.permiso = permiso
        Name = "FrmAutorizar"
        Text = "Autorización"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(384, 172)
        Controls.AddRange({lblMensaje, lblUsuario, cbxUsuario, lblConfirmar, txtUsuario, btnAceptar, btnCancelar})
        ' Enter runs btnAceptar_Click; since btnAceptar has no DialogResult of its own, the dialog
        ' stays open until that handler sets one.
        AcceptButton = btnAceptar
        CancelButton = btnCancelar
        lblMensaje.Text = "Se requiere la autorización de un usuario con el permiso """ & permiso & """." &
                          If(String.IsNullOrEmpty(texto), "", Environment.NewLine & texto)
    End Sub

    Private Sub FrmAutorizar_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Styling and the user list are built when the form loads rather than in the constructor.
        modEstilos.ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        ' Only users who hold permiso are offered; btnAceptar_Click expects each item to be a
        ' usuario, shown by ApeyNom.
        Dim lst = usuario_autorizado.FillListUsuarios(permiso)
        cbxUsuario.DataSource = lst
        ' With no candidate, Aceptar is disabled and only Cancel can end the dialog.
        If lst.Count = 0 Then
            lblMensaje.Text &= Environment.NewLine & "Ningún usuario tiene este permiso."
            btnAceptar.Enabled = False
        End If
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        ' TryCast yields Nothing when no item is selected, which the first branch reports.
        Dim u = TryCast(cbxUsuario.SelectedItem, usuario)
        If u Is Nothing Then
            MessageBox.Show("Seleccione el usuario que autoriza.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf Not String.Equals(txtUsuario.Text.Trim, u.usuario, StringComparison.OrdinalIgnoreCase) Then
            MessageBox.Show("El usuario ingresado no coincide con el que autoriza.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtUsuario.SelectAll()
            txtUsuario.Focus()
        Else
            ' Tag carries the authorising user to the caller; setting DialogResult closes the
            ' modal dialog so ShowDialog returns OK.
            Tag = u
            DialogResult = DialogResult.OK
        End If
    End Sub
End Class
