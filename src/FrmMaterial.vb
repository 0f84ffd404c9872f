' Provides a form for browsing, creating and editing materials and their quantity-based utility
' tiers. The material grid is bound through a BindingSource to the shared material list or to a
' search result, and selecting a row makes that item the current Cls.Material and loads it into
' the editing controls. New and Edit switch the form into editing mode. Tier changes are tracked
' with EstadoFila flags: N for new, U for updated, D for deleted. Save validates the controls,
' copies them into the material and persists it inside a transaction, then resets the form and
' reruns the search.
Option Compare Text

Public Class FrmMaterial
    ''' <summary>
    ''' Sits between dgvMaterial and the data, and is switched between the full shared list and a
    ''' filtered search result.
    ''' </summary>
    Dim materialBind As New BindingSource
    ''' <summary>
    ''' Holds the current material, the current utility tier and the save transaction, all shared by
    ''' the handlers below.
    ''' </summary>
    Dim Cls As New ClsMaterial
    ''' <param name="ClsVar">Clase que almacena los datos del usuario</param>
    Public Sub New(ByVal ClsVar As modEntities.ClsVariablesSesion)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' Stores the session in the shared instance, which the Load handler later passes to the
        ' styling call.
        modEntities.ClsVariablesSesion.Instancia = ClsVar
        ' Both grids show only the columns defined in the designer, not one per property of the
        ' bound items.
        dgvMaterial.AutoGenerateColumns = False
        dgvUtilidades.AutoGenerateColumns = False
    End Sub
    Public Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        dgvMaterial.AutoGenerateColumns = False
        dgvUtilidades.AutoGenerateColumns = False
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
    End Sub
    Private Sub CerrarTodo()
        ' Returns the form to browsing mode, rebinds the currency list and clears the tier inputs
        ' and their errors; it runs on load, after a save and on cancel.
        HabilitarDatos(False)
        Dim lstMaterial As New List(Of modEntities.material)
        Dim mts As New modEntities.material
        mts.material = "SIN DEPENDENCIA"
        lstMaterial.Add(mts)
        For Each m In modEntities.ClsEnumerados.Instancia.lstMaterial
            mts = m.Clone
            lstMaterial.Add(mts)
        Next
        With cbxMoneda
            .DisplayMember = "nombre"
            .ValueMember = "id"
            .DataSource = modEntities.ClsEnumerados.Instancia.lst_Moneda
        End With

        txtCantidadHasta.Text = 0
        txtUtilidad.Text = 0
        ErrorProvider1.SetError(txtCantidadHasta, Nothing)
        ErrorProvider1.SetError(txtUtilidad, Nothing)
    End Sub

    Private Sub FrmMaterial_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        modEstilos.ClsEstilo.AplicarEstilo(Me, modEntities.ClsVariablesSesion.Instancia)
        CerrarTodo()
        materialBind.DataSource = modEntities.ClsEnumerados.Instancia.lstMaterial
        dgvMaterial.DataSource = materialBind
        txtbuscar.Control.Select()

        With cbxTipo
            .DisplayMember = "tipo"
            .ValueMember = "tipo"
            .DataSource = modEntities.ClsEnumerados.Instancia.lstTipoMaterial
        End With

        ' The parameter holds a comma-separated list, so a value of "A,B" yields two checkable
        ' options, A and B.
        Dim MaterialAplicable = modEntities.parametro.GetValor("MATERIAL APLICABLE", "ORDEN TRABAJO", "Opciones para las cuales puede estar disponible un material.",
                                                               modEntities.ClsEnumerados.Acceso.SISTEMA, "SISTEMA")
        If Not String.IsNullOrWhiteSpace(MaterialAplicable) Then
            clbAplicable.Items.AddRange(MaterialAplicable.Split(",").ToArray())
        Else
            ' With no options configured, the list and its label are hidden, and Save then stores
            ' an empty value because it checks Visible.
            clbAplicable.Visible = False
            lblAplicable.Visible = False
        End If
    End Sub

    Private Sub HabilitarDatos(ByVal valor As Boolean)
        ' Editing controls and browsing controls are always toggled opposite to each other, so the
        ' grid and search cannot change the selection mid-edit.
        Panel2.Enabled = valor
        btnGuardar.Enabled = valor
        btnCancelar.Enabled = valor
        btnNuevo.Enabled = Not valor
        btnEditar.Enabled = Not valor
        dgvMaterial.Enabled = Not valor
        btnBuscar.Enabled = Not valor
        txtbuscar.Enabled = Not valor
    End Sub

    Private Sub btnEditar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditar.Click
        HabilitarDatos(True)
        ' Marks the loaded material as updated so persistence treats it as an existing row.
        Cls.Material.EstadoFila = "U"c
    End Sub

    Private Sub dgvMaterial_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvMaterial.DataBindingComplete
        ' The applicability column is shown only when at least one material in the shared list has
        ' a non-blank value, even while a filtered list is displayed.
        colVAplicables.Visible = modEntities.ClsEnumerados.Instancia.lstMaterial.Exists(Function(x) Not String.IsNullOrWhiteSpace(x.vAplicables))
    End Sub

    Private Sub btnNuevo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNuevo.Click
        HabilitarDatos(True)
        Cls.Material = Nothing
        Cls.Material.EstadoFila = "N"c
        CargarMaterial()
        dgvUtilidades.DataSource = Cls.Material.lst_MaterialUtilidad.FindAll(Function(x) x.EstadoFila <> "D").ToList
    End Sub

    Private Sub btnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuscar.Click
        ' Clearing the selection and moving to position 0 before swapping the data source keeps
        ' the selection handler from loading a row of the previous list.
        dgvMaterial.ClearSelection()
        materialBind.Position = 0
        If txtbuscar.Text <> "" Then
            materialBind.DataSource = Cls.FindMaterial(txtbuscar.Text)
        Else
            materialBind.DataSource = modEntities.ClsEnumerados.Instancia.lstMaterial
        End If
        ' Passing False refreshes the rows only, because the item type and columns stay the same.
        materialBind.ResetBindings(False)
    End Sub

    Private Sub dgvMaterial_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvMaterial.SelectionChanged
        If dgvMaterial.SelectedRows.Count > 0 Then
            Cls.Material = CType(dgvMaterial.CurrentRow.DataBoundItem, modEntities.material)
        Else
            Cls.Material = Nothing
        End If
        CargarMaterial()
        ' FindAll builds a new list without the rows flagged D, so the grid shows a snapshot and
        ' must be rebound after every change to the tier list.
        dgvUtilidades.DataSource = Cls.Material.lst_MaterialUtilidad.FindAll(Function(x) x.EstadoFila <> "D").ToList
    End Sub

    Private Sub CargarMaterial()
        With Cls.Material
            txtMaterial.Text = .material

            ' For a string, a comparison with Nothing treats Nothing as "", so an empty type or a
            ' zero currency id skips the assignment and leaves the combo's previous selection in
            ' place.
            If .tipo <> Nothing Then
                cbxTipo.SelectedIndex = cbxTipo.Items.IndexOf(.tipo)
            End If
            If .moneda_id <> Nothing Then
                cbxMoneda.SelectedValue = .moneda_id
            End If
            chkCodifica.Checked = .Codifica

            If clbAplicable.Items.Count > 0 Then
                For i = 0 To clbAplicable.Items.Count - 1
                    ' Each option is checked according to what the material's vAplicaA returns for
                    ' that option's text.
                    clbAplicable.SetItemChecked(i, .vAplicaA(clbAplicable.Items(i)))
                Next
            End If
        End With
    End Sub

    Private Sub cbxMoneda_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxMoneda.SelectedIndexChanged
        ' SelectedValue is an Object, so the comparison is late-bound; id 0 or no selection blanks
        ' the exchange-rate label.
        If cbxMoneda.SelectedValue > 0 Then
            lblCotizacion.Text = CType(cbxMoneda.SelectedItem, modEntities.moneda).v_cotizacion
        Else
            lblCotizacion.Text = ""
        End If
    End Sub

    Private Sub txtMaterial_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMaterial.Validating
        If txtMaterial.Enabled = True AndAlso txtMaterial.Text.Trim.Length = 0 Then
            ErrorProvider1.SetError(sender, "Indique la descripción")
            ' Cancelling keeps focus in the box, and because Save calls ValidateChildren, an empty
            ' description blocks saving; the check is skipped while the box is disabled.
            e.Cancel = True
        Else
            ErrorProvider1.SetError(sender, Nothing)
        End If
    End Sub

    Private Sub cbx_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbxMoneda.Validating, cbxTipo.Validating
        Dim cbx As ComboBox = sender
        If cbx.Enabled = True AndAlso cbx.SelectedItem Is Nothing Then
            ErrorProvider1.SetError(sender, "Indique el dato")
            e.Cancel = True
        Else
            cbx = Nothing
            ErrorProvider1.SetError(sender, Nothing)
        End If
    End Sub

    Private Sub txtCantidadHasta_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCantidadHasta.KeyPress, txtUtilidad.KeyPress
        ' Each typed character is replaced by what contDecimal returns for this box, and both tier
        ' inputs share this handler.
        e.KeyChar = modFunciones.FuncUtiles.contDecimal(sender, e.KeyChar, False, 2)
    End Sub
    Private Sub btnAgregarUtilidad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAgregarUtilidad.Click
        ' AndAlso means the implicit numeric comparison runs only on numeric text, so "abc" or "0"
        ' both fall to the quantity error without throwing.
        If IsNumeric(txtCantidadHasta.Text) AndAlso txtCantidadHasta.Text > 0 Then
            If IsNumeric(txtUtilidad.Text) AndAlso txtUtilidad.Text > 0 Then
                Cls.MaterialUtilidad = Nothing
                With Cls.MaterialUtilidad
                    .cantidad_hasta = CDec(txtCantidadHasta.Text)
                    .utilidad = CDec(txtUtilidad.Text)
                    .EstadoFila = "N"c
                End With
                ' The new tier, flagged N, is appended to the material's own list, so it is saved
                ' only when the material is saved.
                Cls.Material.lst_MaterialUtilidad.Add(Cls.MaterialUtilidad)
                dgvUtilidades.DataSource = Cls.Material.lst_MaterialUtilidad.FindAll(Function(x) x.EstadoFila <> "D").ToList
                txtCantidadHasta.Text = 0
                txtUtilidad.Text = 0
                ErrorProvider1.SetError(txtUtilidad, Nothing)
                ErrorProvider1.SetError(txtUtilidad, Nothing)
            Else
                ErrorProvider1.SetError(txtUtilidad, "Indique la utilidad")
            End If
        Else
            ErrorProvider1.SetError(txtCantidadHasta, "Indique la cantidad")
        End If
    End Sub

    Private Sub txtUtilidades_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUtilidad.TextChanged, txtCantidadHasta.TextChanged
        ' Any edit clears that box's error, including the resets to 0 done after adding a tier.
        ErrorProvider1.SetError(sender, Nothing)
    End Sub
    Private Sub dgvUtilidades_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvUtilidades.SelectionChanged
        If Not dgvUtilidades.CurrentRow Is Nothing Then
            ' Tracks the tier under the cursor so the remove action knows which one to act on.
            Cls.MaterialUtilidad = dgvUtilidades.CurrentRow.DataBoundItem
        Else
            Cls.MaterialUtilidad = Nothing
        End If
    End Sub
    Private Sub cmsUtilidad_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsUtilidad.Opening
        If dgvUtilidades.CurrentRow Is Nothing Then
            ' Without a current tier row the context menu does not open.
            e.Cancel = True
        End If
    End Sub

    Private Sub btnQuitarUtilidad_Click(sender As Object, e As EventArgs) Handles btnQuitarUtilidad.Click
        ' A tier with an id greater than 0 is flagged D and kept in the list so persistence can
        ' delete it, while an unsaved tier with id 0 is simply dropped from the list.
        If Cls.MaterialUtilidad.id > 0 Then
            Cls.MaterialUtilidad.EstadoFila = "D"c
        Else
            Cls.Material.lst_MaterialUtilidad.Remove(Cls.MaterialUtilidad)
        End If
        dgvUtilidades.DataSource = Cls.Material.lst_MaterialUtilidad.FindAll(Function(x) x.EstadoFila <> "D").ToList
    End Sub
    Private Sub btnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardar.Click
        ' ValidateChildren runs the Validating handlers above and returns False if any of them
        ' cancelled.
        If Me.ValidateChildren Then
            Dim grabo As Boolean = False
            Cls.IniciarTrn()
            Try
                With Cls.Material
                    .material = txtMaterial.Text
                    .tipo = cbxTipo.Text
                    .moneda_id = cbxMoneda.SelectedValue
                    .Codifica = chkCodifica.Checked

                    If clbAplicable.Visible AndAlso clbAplicable.CheckedItems.Count > 0 Then
                        ' The checked options are stored as a string array; when the list is
                        ' hidden or nothing is checked, an empty string is stored instead.
                        Dim v = (From i In clbAplicable.CheckedItems Select Convert.ToString(i)).ToArray
                        .setAdicional(modEntities.material.vNombreAdicAplicable, v)
                    Else
                        .setAdicional(modEntities.material.vNombreAdicAplicable, "")
                    End If
                End With

                Cls.PersistirMaterial()
                Cls.gettrn.Commit()
                ' grabo becomes True only after the commit succeeds, so a failure in copying,
                ' persisting or committing leaves the form in editing mode with the entered values
                ' intact.
                grabo = True
            Catch ex As Exception
                ' Any exception rolls back the whole transaction and shows the generic save error.
                Cls.gettrn.Rollback()
                MessageBox.Show(My.Resources.Resources.ERROR_GUARDAR + vbCrLf, "Atención")
            End Try

            If grabo Then
                CerrarTodo()
                ' Rerunning the search refreshes the grid with the saved data, using whatever text
                ' is in the search box.
                btnBuscar_Click(Nothing, Nothing)
            End If
        End If

    End Sub

    Private Sub FrmMaterial_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape behaves exactly like the Cancel button.
            CancelarToolStripButton_Click(sender, e)
        End If
    End Sub

    Private Sub CancelarToolStripButton_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        CerrarTodo()
        Cls.Material.lst_MaterialUtilidad = Nothing
        Cls.Material = Nothing
        ' Re-running the selection logic with no arguments reloads the controls and tiers from
        ' whichever row the grid currently has, which discards the unsaved edits in the controls.
        dgvMaterial_SelectionChanged(Nothing, Nothing)
    End Sub

End Class
