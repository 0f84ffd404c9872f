' Windows Forms screen for browsing, creating, editing and deleting expense types. The grid shows
' records read from the database and filtered in memory by the search box. Selecting a row copies
' that record into the edit panel. Habilitar switches between browse mode and edit mode. Saving
' copies the controls back into Cls.Gasto_Tipo and persists it inside a transaction, while
' deleting marks the record "D" and persists it. Every handler shares the current record through
' Cls.
Imports System.ComponentModel
Imports modCuentas
Imports modEntidad
Imports modEntities
Imports modEstilos
Imports modFunciones
Imports modTarjeta

Public Class FrmTiposGasto
    ''' <summary>
    ''' Holds the loaded list and the current record; the grid, the edit panel and the persist calls
    ''' all read or write Cls.Gasto_Tipo.
    ''' </summary>
    Private Cls As New ClsTiposGasto()
    Public Sub New()
        InitializeComponent()
    End Sub
    Public Sub New(ClsVarSesion As ClsVariablesSesion)
        ' The session is stored before the controls are built, so the styling applied in Load uses
        ' it.
        ClsVariablesSesion.Instancia = ClsVarSesion
        InitializeComponent()
    End Sub
    Private Sub FrmTiposGasto_Load(sender As Object, e As EventArgs) Handles Me.Load

        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        dgvGastoTipo.AutoGenerateColumns = False
        cbxPertenece.DataSource = ClsEnumerados.Instancia.lst_tipo_gasto_pertenece

        With cbxCentroCostos
            .ValueMember = "entidad_id"
            .DisplayMember = "nombre"
            ' A placeholder with a default id goes first, ahead of the centres sorted by name, so
            ' "(Sin especificar)" is always the top choice.
            Dim baseCmb As New centro_costo()
            baseCmb.nombre = "(Sin especificar)"
            Dim listadoCmb = New List(Of centro_costo)()
            listadoCmb.Add(baseCmb)
            listadoCmb.AddRange(ClsEnumerados.Instancia.lstCentroCostos.OrderBy(Function(cc As centro_costo) cc.nombre).ToList())
            .DataSource = listadoCmb
            ' The drop-down is widened to fit the longest name: a name measuring 170 px gives a
            ' width of 200. The 1x1 bitmap exists only to supply a Graphics object for measuring.
            Dim nombresPorLargo = CType(.DataSource, List(Of centro_costo)).Select(Function(i) i.nombre).OrderByDescending(Function(nombre) nombre.Length)
            If nombresPorLargo.Count > 0 Then
                Dim nombreMasLargo As String = nombresPorLargo.First
                Using bmp As New Bitmap(1, 1), gs As Graphics = Graphics.FromImage(bmp)
                    Dim m = gs.MeasureString(nombreMasLargo, .Font)
                    .DropDownWidth = m.Width + 30
                End Using
            End If
        End With

        ' The initial load reuses the search handler with the empty search box, then starts in
        ' browse mode.
        btnBuscar_Click(Nothing, Nothing)
        Habilitar(False)
        txtGastoTipoBusq.Focus()
    End Sub

    Private Sub CargarGasto()

        With Cls.Gasto_Tipo
            txtGastoTipo.Text = .descripcion
            CargarCuenta()
            ' IndexOf returns -1 when the stored value is not in the list, which leaves the combo
            ' with no selection.
            cbxPertenece.SelectedIndex = cbxPertenece.Items.IndexOf(.pertenece)
            cbxCentroCostos.SelectedValue = .centro_costo_id
            chkBaja.Checked = .baja
        End With
    End Sub
    Private Sub CargarCuenta()
        With Cls.Gasto_Tipo
            ' Only an id above zero counts as an assigned account; otherwise the label invites a
            ' search.
            If .Cuenta.id > 0 Then
                lblCuenta.Text = .Cuenta.id
                ToolTip1.SetToolTip(lblCuenta, .Cuenta.descripcion)
            Else
                lblCuenta.Text = "(Buscar..)"
                ToolTip1.SetToolTip(lblCuenta, "(Seleccione una Cuenta")
            End If

        End With
    End Sub
    ''' <summary>
    ''' True means edit mode, which enables the panel and Save/Cancel. The grid and toolbar are
    ''' disabled so the current record cannot change during an edit.
    ''' </summary>
    Private Sub Habilitar(valor As Boolean)
        pnlGastoTipo.Enabled = valor

        btnGuardar.Enabled = valor
        btnCancelar.Enabled = valor
        btnNuevo.Enabled = Not valor
        btnModificar.Enabled = Not valor
        btnEliminar.Enabled = Not valor

        dgvGastoTipo.Enabled = Not valor
        tsGastoTipo.Enabled = Not valor

        If valor Then
            txtGastoTipo.Select()
        End If
    End Sub

    Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
        ' Each search reloads the full list from the database and then keeps only the descriptions
        ' that ContienePalabras matches against the search text.
        Cls.lst_Gasto_Tipo = gasto_tipo.FillList(Cls.getConn)
        dgvGastoTipo.DataSource = New SortList(Of gasto_tipo)((From g In Cls.lst_Gasto_Tipo Where ContienePalabras(g.descripcion, txtGastoTipoBusq.Text)).ToList())
    End Sub

    Private Sub txtGastoTipoBusq_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtGastoTipoBusq.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            btnBuscar_Click(sender, e)
        End If
    End Sub

    Private Sub dgvGastoTipo_SelectionChanged(sender As Object, e As EventArgs) Handles dgvGastoTipo.SelectionChanged
        If (dgvGastoTipo.CurrentRow IsNot Nothing) Then
            ' The grid's bound object is used directly, so edits to Cls.Gasto_Tipo act on the same
            ' instance the grid shows.
            Cls.Gasto_Tipo = CType(dgvGastoTipo.CurrentRow.DataBoundItem, gasto_tipo)
        Else
            Cls.Gasto_Tipo = Nothing
        End If
        CargarGasto()
    End Sub

    Private Sub FrmTiposGasto_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' In edit mode Escape cancels the edit; in browse mode it closes the form.
            If btnCancelar.Enabled Then
                btnCancelar_Click(btnCancelar, Nothing)
            Else
                Me.Close()
            End If
        End If
    End Sub

    Private Sub btnBuscarCuenta_Click(sender As Object, e As EventArgs) Handles btnBuscarCuenta.Click
        Using c As New DlgCuenta(ClsVariablesSesion.Instancia)
            If c.ShowDialog() = DialogResult.OK Then
                ' The dialog returns the chosen account in Tag. Its id is copied into cuenta_id,
                ' which is the field the account validation checks.
                Cls.Gasto_Tipo.Cuenta = c.Tag
                Cls.Gasto_Tipo.cuenta_id = Cls.Gasto_Tipo.Cuenta.id
                CargarCuenta()
            End If
        End Using
    End Sub

    Private Sub btnNuevo_Click(sender As Object, e As EventArgs) Handles btnNuevo.Click
        Cls.Gasto_Tipo = Nothing
        ' "N" tells Persistir_Gasto_tipo to insert this record rather than update it.
        Cls.Gasto_Tipo.EstadoFila = "N"c
        CargarGasto()
        Habilitar(True)
        txtGastoTipo.Focus()
    End Sub

    Private Sub btnModificar_Click(sender As Object, e As EventArgs) Handles btnModificar.Click
        ' EstadoFila is left unchanged here, so saving relies on the state the selected record
        ' already carries.
        If (dgvGastoTipo.CurrentRow IsNot Nothing) Then Habilitar(True)
    End Sub

    Private Sub btnEliminar_Click(sender As Object, e As EventArgs) Handles btnEliminar.Click
        If (dgvGastoTipo.CurrentRow IsNot Nothing) Then
            If MessageBox.Show("¿Está seguro de que desea eliminar el gasto?", "Confirmar", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                ' Coloco el estado en eliminada
                Cls.Gasto_Tipo.EstadoFila = "D"c
                Try
                    Cls.Persistir_Gasto_tipo()
                    MessageBox.Show("Se ha eliminado el gasto.", "Éxito")
                Catch ex As Exception
                    MessageBox.Show("Ha ocurrido un error." & ex.Message)
                End Try
            End If
            ' The list is refreshed and browse mode restored whether the user confirmed, declined
            ' or hit an error.
            btnBuscar_Click(Nothing, Nothing)
            btnCancelar_Click(Nothing, Nothing)
        End If

    End Sub

    Private Sub txtGastoTipo_Validating(sender As Object, e As CancelEventArgs) Handles txtGastoTipo.Validating
        ' A child of the disabled panel reports Enabled as False, so these checks only block focus
        ' changes while editing.
        If txtGastoTipo.Enabled AndAlso txtGastoTipo.Text.Trim().Length = 0 Then
            ErrorProvider1.SetError(txtGastoTipo, "Ingrese la descripción")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(txtGastoTipo, Nothing)
        End If

    End Sub

    Private Sub cbxPertenece_Validating(sender As Object, e As CancelEventArgs) Handles cbxPertenece.Validating
        If (cbxPertenece.Enabled) AndAlso (cbxPertenece.SelectedItem Is Nothing) Then
            ErrorProvider1.SetError(sender, "Indique el dato")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(sender, Nothing)
        End If
    End Sub

    Private Sub btnBuscarCuenta_Validating(sender As Object, e As CancelEventArgs) Handles btnBuscarCuenta.Validating
        ' Comparing with Nothing tests cuenta_id against its type's default value.
        If btnBuscarCuenta.Enabled AndAlso Cls.Gasto_Tipo.cuenta_id = Nothing Then
            ErrorProvider1.SetError(lblCuenta, "Debe ingresar una cuenta")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(lblCuenta, Nothing)
        End If
    End Sub

    Private Sub btnGuardar_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click
        ' ValidateChildren runs the Validating handlers above; any handler that sets e.Cancel
        ' stops the save.
        If ValidateChildren() Then
            With Cls
                .Gasto_Tipo.descripcion = txtGastoTipo.Text
                .Gasto_Tipo.pertenece = cbxPertenece.Text
                .Gasto_Tipo.centro_costo_id = cbxCentroCostos.SelectedValue
                .Gasto_Tipo.baja = chkBaja.Checked
                Dim ok As Boolean = False
                ' The ok flag keeps the success message and refresh outside the Try, so a failure
                ' there cannot trigger a rollback of a committed transaction.
                .IniciarTrn()
                Try
                    .Persistir_Gasto_tipo()
                    .gettrn.Commit()
                    ok = True
                Catch ex As Exception
                    .gettrn.Rollback()
                    MessageBox.Show("Ha ocurrido un error." & vbCrLf & ex.Message)
                End Try
                If (ok) Then
                    MessageBox.Show("El tipo de gasto fue registrado con éxito", "Éxito")
                    btnBuscar_Click(Nothing, Nothing)
                    btnCancelar_Click(Nothing, Nothing)
                End If
            End With
        End If
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Habilitar(False)
        ' Reloading from the grid selection puts the saved values back into the controls,
        ' discarding unsaved text edits.
        dgvGastoTipo_SelectionChanged(Nothing, Nothing)
    End Sub
End Class
