' Lists a supplier's expenses between two dates in a grid and lets the user pick the supplier,
' void a listed expense or add a new one. The shared ClsGastos instance Cls holds the chosen
' supplier, the connection and lstGastos, and bgsGastos binds that list to dgvGasto; its Position
' decides which expense counts as selected. Picking a supplier, by number or through the search
' dialog, goes through SeleccionarProveedor, which clears the list and relists. Voiding saves
' inside a transaction opened on Cls and then relists, while new expenses are appended to the
' bound list without a new query.
Imports modEntities
Imports modEstilos
Imports modFunciones
Imports modPermisos
Public Class DlgGastos

    Private Cls As New ClsGastos
    Private bgsGastos As New BindingSource

    Private Sub DlgGastos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        dtpDesde.Value = Cls.FirstDay
        dtpHasta.Value = Cls.LastDay
        bgsGastos.DataSource = Cls.lstGastos
        dgvGasto.DataSource = bgsGastos
    End Sub

    ''' <summary>
    ''' AutoGenerateColumns is turned off here, before Load binds the list, so the grid shows only
    ''' its designer columns.
    ''' </summary>
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        dgvGasto.AutoGenerateColumns = False

    End Sub

    Private Sub btnListar_Click(sender As Object, e As EventArgs) Handles btnListar.Click
        If Cls.Proveedor.entidad_id > 0 Then
            Cls.BuscarGastos(dtpDesde.Value, dtpHasta.Value)
            ' The position goes back to the first row: Mono fails when the old one is past the new list's end.
            bgsGastos.Position = 0
            ' Rebinding picks up whatever list lstGastos holds now, since SeleccionarProveedor
            ' sets it to Nothing before each listing.
            bgsGastos.DataSource = Cls.lstGastos
            bgsGastos.ResetBindings(False)
        Else : MessageBox.Show("Debe Seleccionar un Proveedor")
        End If
    End Sub

    Public Function GastoSeleccionado() As gasto
        ' Position is -1 when the bound list is empty, so callers get Nothing instead of an index
        ' error.
        If bgsGastos.Position <> -1 Then Return CType(bgsGastos.Item(bgsGastos.Position), gasto)
        Return Nothing
    End Function

    Private Sub btnAnularGasto_Click(sender As Object, e As EventArgs) Handles btnAnularGasto.Click
        If GastoSeleccionado() Is Nothing Then
            MessageBox.Show("No se puede anular, debe seleccionar un gasto")
            Return
        End If
        If MessageBox.Show("¿Esta seguro que desea anular el gasto?", "Anular", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' Its own ClsGastos: PersistirGasto groups every expense of lstGastos (the listed ones) under
            ' this one. "U" replaces the expense's entry instead of posting it twice.
            Dim ClsAnular As New ClsGastos With {.Gasto = GastoSeleccionado()}
            With ClsAnular.Gasto
                .anulado = -1
                .EstadoFila = "U"
            End With
            ' The transaction is opened, committed and rolled back on Cls, not on ClsAnular, and
            ' the grid is relisted only after a successful commit.
            Cls.IniciarTrn()
            Try
                ClsAnular.PersistirGasto()
                Cls.gettrn.Commit()
                btnListar_Click(Nothing, Nothing)
                MessageBox.Show("El gasto se ha Anulado satisfactoriamente", "Éxito", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                ' A failure while persisting or committing undoes the change and leaves the
                ' current list as it was.
                Cls.gettrn.Rollback()
                MessageBox.Show("Ocurrió un Error: " + ex.Message, "Atencion", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

        End If
    End Sub

    Private Sub btnNuevoGasto_Click(sender As Object, e As EventArgs) Handles btnNuevoGasto.Click
        If Cls.Proveedor.entidad_id > 0 Then
            Dim x As New FrmGastos(Cls.Proveedor, True)
            With x
                .MdiParent = Nothing
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Tag carries the expense FrmGastos returned; it is appended to the current
                    ' list without a new search, so the grid shows it at once.
                    Cls.lstGastos.Add(DirectCast(x.Tag, gasto))
                    bgsGastos.ResetBindings(True)
                End If
            End With
        Else : MessageBox.Show("Debe Seleccionar un Proveedor")
        End If

    End Sub

    Private Sub NuevoGastoPRUEBAToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuevoGastoPRUEBAToolStripMenuItem.Click
        If Cls.Proveedor.entidad_id > 0 Then
            ' Same flow as btnNuevoGasto_Click, but FrmGastos receives False instead of True.
            Dim x As New FrmGastos(Cls.Proveedor, False)
            With x
                .MdiParent = Nothing
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Cls.lstGastos.Add(DirectCast(x.Tag, gasto))
                    bgsGastos.ResetBindings(True)
                End If
            End With
        Else : MessageBox.Show("Debe Seleccionar un Proveedor")
        End If

    End Sub

    Private Sub CMTGastoLinea_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsGastos.Opening
        ' Every item of the context menu is disabled first. Voiding is re-enabled only when a row
        ' is selected, new is always re-enabled, and any other item stays disabled.
        For Each x As ToolStripItem In cmsGastos.Items
            x.Enabled = False
        Next
        If GastoSeleccionado() IsNot Nothing Then btnAnularGasto.Enabled = True
        btnNuevoGasto.Enabled = True
    End Sub

    Private Sub Escape_KeyDown(ByVal sender As Object, ByVal e As Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The form's KeyDown sees keys pressed in child controls only when KeyPreview is set.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>Enter on the supplier's number (legajo: its id) loads it.</summary>
    Private Sub txtProveedor_KeyDown(sender As Object, e As KeyEventArgs) Handles txtProveedor.KeyDown
        If e.KeyCode <> Keys.Enter Then Return
        ' Suppressing the key keeps Enter from reaching the text box or the form's default button.
        e.SuppressKeyPress = True
        Dim id As Integer
        Dim p As proveedor = Nothing
        ' Text that is not a whole number leaves p as Nothing; for example, " 15 " is trimmed and
        ' looks up supplier 15.
        If Integer.TryParse(txtProveedor.Text.Trim, id) Then p = proveedor.FillById(id, Cls.getConn)
        If p Is Nothing Then
            MessageBox.Show("No existe el proveedor " & txtProveedor.Text, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        ' Called even when p is Nothing, so an unknown number clears the supplier, its labels and
        ' the grid.
        SeleccionarProveedor(p)
    End Sub

    ''' <summary>Picks a supplier from the list of suppliers in force, searched by name.</summary>
    Private Sub btnBuscarProveedor_Click(sender As Object, e As EventArgs) Handles btnBuscarProveedor.Click
        ' Only suppliers whose vBaja is false are offered, sorted by razon_social.
        Dim proveedores = proveedor.FillList(Cls.getConn).FindAll(Function(x) Not x.vBaja).OrderBy(Function(x) x.razon_social).ToList
        Using dlg As New Form With {.Text = "Seleccionar Proveedor", .Size = New Size(460, 420), .StartPosition = FormStartPosition.CenterParent,
                                    .FormBorderStyle = FormBorderStyle.FixedDialog, .MinimizeBox = False, .MaximizeBox = False}
            Dim txtBuscar As New TextBox With {.Dock = DockStyle.Top}
            Dim dgv As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .RowHeadersVisible = False,
                                              .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .AutoGenerateColumns = False}
            dgv.Columns.Add(New DataGridViewTextBoxColumn With {.DataPropertyName = "id", .HeaderText = "Legajo", .Width = 60})
            dgv.Columns.Add(New DataGridViewTextBoxColumn With {.DataPropertyName = "razon_social", .HeaderText = "Razón Social", .Width = 340})
            Dim btnAceptar As New Button With {.Text = "Aceptar", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
            dgv.DataSource = proveedores
            ' Each keystroke filters the full proveedores list again, so deleting text widens the
            ' results back.
            AddHandler txtBuscar.TextChanged, Sub() dgv.DataSource = proveedores.FindAll(Function(x) FuncUtiles.ContienePalabras(x.razon_social, txtBuscar.Text))
            AddHandler dgv.CellDoubleClick, Sub() btnAceptar.PerformClick()
            ' The grid is added before the docked text box and button so that it fills the space
            ' they leave.
            dlg.Controls.Add(dgv)
            dlg.Controls.Add(txtBuscar)
            dlg.Controls.Add(btnAceptar)
            dlg.AcceptButton = btnAceptar
            ' CurrentRow can be Nothing when the filter leaves no rows, and then no supplier is
            ' chosen.
            If dlg.ShowDialog(Me) = DialogResult.OK AndAlso dgv.CurrentRow IsNot Nothing Then
                SeleccionarProveedor(CType(dgv.CurrentRow.DataBoundItem, proveedor))
            End If
        End Using
    End Sub

    Private Sub SeleccionarProveedor(p As proveedor)
        Cls.Proveedor = p
        ' Clearing the list first means an unknown supplier never leaves the previous supplier's
        ' expenses on screen.
        Cls.lstGastos = Nothing
        If p IsNot Nothing Then
            txtProveedor.Text = p.id.ToString
            lblRazonSocial.Text = p.razon_social
            ' A document number of zero or less shows as an empty CUIT.
            lblCuit.Text = If(p.Entidad.nro_documento > 0, p.Entidad.nro_documento.ToString, "")
            btnListar_Click(Nothing, Nothing)
        Else
            lblRazonSocial.Text = ""
            lblCuit.Text = ""
            ' Binding to Nothing empties the grid.
            bgsGastos.DataSource = Cls.lstGastos
        End If
    End Sub

End Class
