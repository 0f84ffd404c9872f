Imports modEntities
Imports modEstilos
Imports modFunciones

''' <summary>
''' Searches the plan de cuentas; OK (or a double click, or Enter on the grid) returns the chosen
''' cuenta in Tag.
''' </summary>
Public Class DlgCuenta
    Inherits Form

    ''' <summary>
    ''' The search box is docked to the top above the grid; every change of its text runs Buscar
    ''' again.
    ''' </summary>
    Friend WithEvents txtBuscar As New TextBox With {.Dock = DockStyle.Top}
    Friend WithEvents dgvCuentas As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
        .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .AutoGenerateColumns = False, .RowHeadersVisible = False}
    ''' <summary>
    ''' The button has no DialogResult so that Enter or a click does not close the dialog on its
    ''' own. The click handler closes it only after it has checked for a current row and put the
    ''' cuenta in Tag.
    ''' </summary>
    Friend WithEvents btnAceptar As New Button With {.Text = "Aceptar", .DialogResult = DialogResult.None}
    Friend WithEvents btnCancelar As New Button With {.Text = "Cancelar", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "Buscar Cuenta"
        Size = New Size(520, 420)
        StartPosition = FormStartPosition.CenterParent
        dgvCuentas.Columns.Add(New DataGridViewTextBoxColumn With {.DataPropertyName = "id", .HeaderText = "Cuenta", .Width = 90})
        dgvCuentas.Columns.Add(New DataGridViewTextBoxColumn With {.DataPropertyName = "descripcion", .HeaderText = "Descripción", .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill})
        Dim botones As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 34}
        botones.Controls.AddRange(New Control() {btnCancelar, btnAceptar})
        ' WinForms docks controls in reverse order of this collection. The Top box and the Bottom
        ' panel take their space first, and the grid at index 0 docks last, so its Fill gets only
        ' what is left.
        Controls.AddRange(New Control() {dgvCuentas, txtBuscar, botones})
        AcceptButton = btnAceptar
        CancelButton = btnCancelar
    End Sub

    Public Sub New(sesion As ClsVariablesSesion)
        Me.New()
        ' Both this constructor and Load use the single instance held in
        ' ClsVariablesSesion.Instancia, so the given session replaces whatever instance was held
        ' before.
        ClsVariablesSesion.Instancia = sesion
    End Sub

    Private Sub DlgCuenta_Load(sender As Object, e As EventArgs) Handles Me.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        Buscar()
    End Sub

    Private Sub Buscar()
        ' Each call filters the whole list ClsEnumerados.Instancia.Cuentas and binds a new
        ' SortList. id and descripcion are joined into one text, so the words typed can match the
        ' number, the description, or both.
        dgvCuentas.DataSource = New SortList(Of cuenta)(ClsEnumerados.Instancia.Cuentas.Where(Function(c) ContienePalabras(c.id & " " & c.descripcion, txtBuscar.Text)).ToList())
    End Sub

    Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
        Buscar()
    End Sub

    ''' <summary>
    ''' This handler serves both the OK button and a double click on a cell. When the filter leaves
    ''' no row, CurrentRow is Nothing and the dialog stays open with Tag untouched.
    ''' </summary>
    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click, dgvCuentas.CellDoubleClick
        If dgvCuentas.CurrentRow Is Nothing Then Return
        Tag = dgvCuentas.CurrentRow.DataBoundItem
        DialogResult = DialogResult.OK
    End Sub
End Class
