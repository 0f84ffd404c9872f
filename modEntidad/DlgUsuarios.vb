Imports modEntities
Imports modEstilos
Imports modFunciones

''' <summary>Picks an active user of the company; Aceptar leaves the usuario in Tag.</summary>
Public Class DlgUsuarios
    Inherits Form

    Public WithEvents txtBuscar As New TextBox With {.Dock = DockStyle.Top}
    Public WithEvents dgvUsuarios As New DataGridView
    ''' <summary>
    ''' Has no DialogResult; btnAceptar_Click sets it only when a row is selected, so Enter with an
    ''' empty grid does not close the dialog.
    ''' </summary>
    Public WithEvents btnAceptar As New Button With {.Text = "Aceptar", .Width = 90}
    Public WithEvents btnCancelar As New Button With {.Text = "Cancelar", .Width = 90, .DialogResult = DialogResult.Cancel}

    Public Sub New(clsVarSes As ClsVariablesSesion)
        ' When clsVarSes is Nothing, the current shared session is kept.
        If clsVarSes IsNot Nothing Then ClsVariablesSesion.Instancia = clsVarSes
        Text = "Usuarios"
        Size = New Size(480, 420)
        StartPosition = FormStartPosition.CenterParent
        AcceptButton = btnAceptar
        CancelButton = btnCancelar
        With dgvUsuarios
            .Dock = DockStyle.Fill
            .ReadOnly = True
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False
            .RowHeadersVisible = False
            .AutoGenerateColumns = False
            ' Both columns share the width, so no column needs a fixed size.
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .Columns.Add(New DataGridViewTextBoxColumn With {.HeaderText = "Usuario", .DataPropertyName = "usuario"})
            .Columns.Add(New DataGridViewTextBoxColumn With {.HeaderText = "Apellido y Nombre", .DataPropertyName = "ApeyNom"})
        End With
        Dim abajo As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 38, .FlowDirection = FlowDirection.RightToLeft, .Padding = New Padding(4)}
        abajo.Controls.AddRange({btnCancelar, btnAceptar})
        ' The grid is first in the array, so it docks last and fills the space left under
        ' txtBuscar and above the button panel.
        Controls.AddRange({dgvUsuarios, txtBuscar, abajo})
    End Sub

    Private Sub DlgUsuarios_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        Filtrar()
    End Sub

    Private Sub Filtrar()
        Dim texto = txtBuscar.Text.Trim
        ' Trimmed empty text skips ContienePalabras and lists every active user. The result is a
        ' plain List, not a SortList as in the other search dialogs, so clicking a header does not
        ' sort it; the order is always ApeyNom.
        dgvUsuarios.DataSource = ClsEnumerados.Instancia.lst_UsuariosActivos.
            FindAll(Function(u) texto = "" OrElse FuncUtiles.ContienePalabras(u.usuario & " " & u.ApeyNom, texto)).
            OrderBy(Function(u) u.ApeyNom).ToList
    End Sub

    Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
        Filtrar()
    End Sub

    Private Sub dgvUsuarios_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvUsuarios.CellDoubleClick
        ' A double click on the header row has RowIndex -1 and is ignored. PerformClick sends a
        ' cell double click through the same check as the button.
        If e.RowIndex >= 0 Then btnAceptar.PerformClick()
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        If dgvUsuarios.CurrentRow Is Nothing Then
            MessageBox.Show("Seleccione un usuario.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ' Tag holds the bound user object.
        Tag = dgvUsuarios.CurrentRow.DataBoundItem
        DialogResult = DialogResult.OK
    End Sub
End Class
