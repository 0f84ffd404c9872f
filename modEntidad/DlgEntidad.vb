Imports modEntities
Imports modEstilos
Imports modFunciones

''' <summary>
''' Searches the entities (people and companies) by name or document; OK (or a double click, or
''' Enter) returns the chosen entidad in Tag.
''' </summary>
Public Class DlgEntidad
    Inherits Form

    Friend WithEvents txtBuscar As New TextBox With {.Dock = DockStyle.Top}
    Friend WithEvents dgvEntidades As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
        .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .AutoGenerateColumns = False, .RowHeadersVisible = False}
    ''' <summary>
    ''' Has no DialogResult for the same reason as in DlgCuenta: the handler closes the dialog only
    ''' after a row has been checked.
    ''' </summary>
    Friend WithEvents btnAceptar As New Button With {.Text = "Aceptar", .DialogResult = DialogResult.None}
    Friend WithEvents btnCancelar As New Button With {.Text = "Cancelar", .DialogResult = DialogResult.Cancel}

    ''' <summary>
    ''' Loaded once at Load and sorted by ApeyNom. Buscar then filters this copy in memory, with no
    ''' query per keystroke.
    ''' </summary>
    Private lstEntidades As List(Of entidad)

    Public Sub New(sesion As ClsVariablesSesion)
        ' Replaces the session instance that Load uses for styling and for the connection.
        ClsVariablesSesion.Instancia = sesion
        Text = "Buscar Entidad"
        Size = New Size(560, 440)
        StartPosition = FormStartPosition.CenterParent
        dgvEntidades.Columns.Add(New DataGridViewTextBoxColumn With {.DataPropertyName = "id", .HeaderText = "Nro", .Width = 60})
        dgvEntidades.Columns.Add(New DataGridViewTextBoxColumn With {.DataPropertyName = "ApeyNom", .HeaderText = "Apellido y Nombre / Razón Social", .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill})
        dgvEntidades.Columns.Add(New DataGridViewTextBoxColumn With {.DataPropertyName = "nro_documento", .HeaderText = "Documento", .Width = 110})
        Dim botones As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 34}
        botones.Controls.AddRange(New Control() {btnCancelar, btnAceptar})
        Controls.AddRange(New Control() {dgvEntidades, txtBuscar, botones})
        AcceptButton = btnAceptar
        CancelButton = btnCancelar
    End Sub

    Private Sub DlgEntidad_Load(sender As Object, e As EventArgs) Handles Me.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        ' Reads the whole entidad table through FillList (SELECT * with no order) and sorts it
        ' here. Buscar runs only after this, because before Load the list is Nothing.
        lstEntidades = entidad.FillList(ClsVariablesSesion.Instancia.getConn).OrderBy(Function(x) x.ApeyNom).ToList
        Buscar()
    End Sub

    Private Sub Buscar()
        ' The name and the document are joined so a search matches either one. The filter keeps
        ' the ApeyNom order of lstEntidades.
        dgvEntidades.DataSource = New SortList(Of entidad)(lstEntidades.Where(Function(x) ContienePalabras(x.ApeyNom & " " & x.nro_documento, txtBuscar.Text)).ToList())
    End Sub

    Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
        Buscar()
    End Sub

    ''' <summary>
    ''' Unlike DlgCuenta, this handler warns the user when no row is selected instead of returning
    ''' silently.
    ''' </summary>
    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click, dgvEntidades.CellDoubleClick
        If dgvEntidades.CurrentRow Is Nothing Then
            MessageBox.Show("Seleccione una entidad", "Atención")
            Return
        End If
        ' Tag holds the entidad object bound to the row.
        Tag = dgvEntidades.CurrentRow.DataBoundItem
        DialogResult = DialogResult.OK
    End Sub
End Class
