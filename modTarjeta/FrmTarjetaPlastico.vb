Imports modEntities

''' <summary>
''' The plastics (cards) of a card bank account, edited in memory on cuenta.lstTarjetaPlastico:
''' new ones are marked "N", changed saved ones "U", removed saved ones "D"; the caller saves them.
''' Callers may host spcTodo in their own panel and call FrmTarjetPlastico_Load themselves.
''' </summary>
Public Class FrmTarjetaPlastico
    Inherits Form

    ''' <summary>
    ''' It is Public so a host can move this container, which holds every control, into its own
    ''' panel.
    ''' </summary>
    Public spcTodo As SplitContainer
    Private WithEvents dgvPlasticos As DataGridView
    Private WithEvents txtNro As TextBox
    Private WithEvents txtDescripcion As TextBox
    Private WithEvents btnAgregar As Button
    Private WithEvents btnQuitar As Button
    ''' <summary>
    ''' The grid binds to this source, never to the list itself. Mostrar swaps in a fresh filtered
    ''' list.
    ''' </summary>
    Private ReadOnly bgsPlasticos As New BindingSource
    Private ReadOnly Cuenta As banco_sucursal_cuenta

    Public Sub New(cuenta As banco_sucursal_cuenta)
        Me.Cuenta = cuenta
        Text = "Plásticos"
        ClientSize = New Size(420, 220)

        ' Panel1 is fixed and the splitter locked, so the 30-pixel input strip keeps its height
        ' and only the grid grows on resize.
        spcTodo = New SplitContainer With {.Dock = DockStyle.Fill, .Orientation = Orientation.Horizontal, .FixedPanel = FixedPanel.Panel1, .IsSplitterFixed = True}
        spcTodo.SplitterDistance = 30
        txtNro = New TextBox With {.Name = "txtNro", .Location = New Point(3, 4), .Size = New Size(110, 21)}
        txtDescripcion = New TextBox With {.Name = "txtDescripcion", .Location = New Point(118, 4), .Size = New Size(170, 21)}
        btnAgregar = New Button With {.Name = "btnAgregar", .Text = "Agregar", .Location = New Point(292, 3), .Size = New Size(62, 23)}
        btnQuitar = New Button With {.Name = "btnQuitar", .Text = "Quitar", .Location = New Point(356, 3), .Size = New Size(58, 23)}
        spcTodo.Panel1.Controls.AddRange(New Control() {txtNro, txtDescripcion, btnAgregar, btnQuitar})

        ' Rows cannot be added or deleted in the grid, only through the buttons. Cells stay
        ' editable, and dgvPlasticos_CellEndEdit tracks those edits.
        dgvPlasticos = New DataGridView With {.Name = "dgvPlasticos", .Dock = DockStyle.Fill, .AutoGenerateColumns = False, .AllowUserToAddRows = False,
                                              .AllowUserToDeleteRows = False, .RowHeadersVisible = False, .MultiSelect = False,
                                              .SelectionMode = DataGridViewSelectionMode.FullRowSelect}
        dgvPlasticos.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "colNro", .DataPropertyName = "nro", .HeaderText = "Nro"})
        dgvPlasticos.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "colDescripcion", .DataPropertyName = "descripcion", .HeaderText = "Descripción", .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill})
        spcTodo.Panel2.Controls.Add(dgvPlasticos)
        Controls.Add(spcTodo)
        ' Load is wired with AddHandler, so the method can stay Public and be called by a host
        ' that never shows this form.
        AddHandler Load, AddressOf FrmTarjetPlastico_Load
    End Sub

    Public Sub FrmTarjetPlastico_Load(sender As Object, e As EventArgs)
        Mostrar()
        ' The source is filled before the grid binds to it.
        dgvPlasticos.DataSource = bgsPlasticos
    End Sub

    Private Sub Mostrar()
        ' FindAll builds a new list holding the same objects, so grid edits change entries of
        ' lstTarjetaPlastico while rows marked D stay hidden. Adds and removals need another call
        ' here.
        bgsPlasticos.DataSource = Cuenta.lstTarjetaPlastico.FindAll(Function(x) x.EstadoFila <> "D"c)
        bgsPlasticos.ResetBindings(False)
    End Sub

    Private Sub btnAgregar_Click(sender As Object, e As EventArgs) Handles btnAgregar.Click
        If txtNro.Text.Trim = "" Then
            MessageBox.Show("Indique el número del plástico.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Only rows not marked D count, so a number whose saved plastic was removed can be added
        ' again as new.
        If Cuenta.lstTarjetaPlastico.Exists(Function(x) x.EstadoFila <> "D"c AndAlso x.nro = txtNro.Text.Trim) Then
            MessageBox.Show("Ya existe un plástico con ese número.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' New plastics are marked N and linked to this account by its id.
        Cuenta.lstTarjetaPlastico.Add(New tarjeta_plastico With {.nro = txtNro.Text.Trim, .descripcion = txtDescripcion.Text.Trim,
                                                                .banco_sucursal_cuenta_id = Cuenta.id, .EstadoFila = "N"c})
        txtNro.Text = ""
        txtDescripcion.Text = ""
        Mostrar()
    End Sub

    Private Sub btnQuitar_Click(sender As Object, e As EventArgs) Handles btnQuitar.Click
        If bgsPlasticos.Current Is Nothing Then Exit Sub
        Dim p As tarjeta_plastico = bgsPlasticos.Current
        ' A saved plastic (id above 0) with payments found by ExistenPagosProv cannot be removed.
        ' Otherwise it is only marked D, so the caller can delete it, while an unsaved one is
        ' simply dropped from the list.
        If p.id > 0 Then
            If tarjeta_plastico.ExistenPagosProv(p.id, ClsMain.Conexion()) Then
                MessageBox.Show("No se puede quitar el plástico porque existen pagos asociados.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            p.EstadoFila = "D"c
        Else
            Cuenta.lstTarjetaPlastico.Remove(p)
        End If
        Mostrar()
    End Sub

    ''' <summary>A saved plastic edited in the grid is marked for update.</summary>
    Private Sub dgvPlasticos_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgvPlasticos.CellEndEdit
        Dim p As tarjeta_plastico = dgvPlasticos.Rows(e.RowIndex).DataBoundItem
        ' Only saved rows not marked D become U, so a new row keeps N and the caller still inserts
        ' it.
        If p IsNot Nothing AndAlso p.id > 0 AndAlso p.EstadoFila <> "D"c Then p.EstadoFila = "U"c
    End Sub
End Class
