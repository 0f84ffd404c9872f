' Maintains withholding (retencion) records through a list-and-detail form: a grid filtered by
' name, and a group of fields that edit the record held in Cls.Retencion. Selecting a grid row
' makes that row the current record and copies it into the fields. New, Modify and Delete mark the
' record with an EstadoFila letter, and Save copies the fields back and persists the record inside
' a transaction opened on Cls. After a save or a cancel the form goes back to browse mode and
' re-reads the grid's current row, so the grid and Cls.Retencion stay in step.
Imports modEntities
Imports modFunciones
Imports modEstilos
Imports modRecursos
Public Class FrmRetencion
    ''' <summary>
    ''' Holds the record list, the current record (Retencion), and the connection and transaction
    ''' used by the save path.
    ''' </summary>
    Private Cls As New ClsRetencion
    Private bgsRetencion As New BindingSource

    ''' <summary>
    ''' The list is loaded and filtered before the grid is bound, so the grid shows the filtered
    ''' rows as soon as it is bound. The form then opens in browse mode with the fields locked.
    ''' </summary>
    Private Sub FrmRetencion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AdecuarEstilos()
        InicializarControles()
        Call Me.btnBuscar_Click(Nothing, Nothing)
        dgvRetencion.DataSource = bgsRetencion
        Habilitar(False)
    End Sub

    Private Sub AdecuarEstilos()
        'General
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)

        'ToolStrip 
        btnBuscar.Image = My.Resources.buscar
        btnNuevo.Image = My.Resources.add
        btnModificar.Image = My.Resources.modif
        btnEliminar.Image = My.Resources.borrar
        btnGuardar.Image = My.Resources.disk
        btnCancelar.Image = My.Resources.cross

        btnBuscarCuenta.Image = My.Resources.buscar
        btnQuitarCuenta.Image = My.Resources.borrar

        'Grilla 
        colId.Visible = ClsVariablesSesion.Instancia.Usuario.superusuario
    End Sub

    Private Sub InicializarControles()
        'Cargar datos sobre la clase y mostrar en la pantalla
        cbxTipo.DataSource = ClsEnumerados.Instancia.lstRetencionTipo
        cbxTributo.DataSource = ClsEnumerados.Instancia.lstRetencionTributo
        With cbxEmpresa
            .ValueMember = "id"
            .DisplayMember = "razonsocial"
            ' ValueMember and DisplayMember are set before DataSource, so the list binds with the
            ' right columns. The selection then defaults to the session's company.
            .DataSource = ClsEnumerados.Instancia.Empresas
            .SelectedValue = ClsVariablesSesion.Instancia.Empresa.id
        End With


        MostrarCuenta()
    End Sub

#Region "Operaciones"

    Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
        Cls.CargarLstRetencion()
        bgsRetencion.Position = 0
        ' Reloads all records from Cls and keeps those whose name contains the search text,
        ' ignoring case. For example, "iva" matches "Retención IVA". An empty search box keeps
        ' every record.
        bgsRetencion.DataSource = (From R In Cls.lstRetencion Where R.nombre.ToLower.Contains(txtNombreBus.Text.ToLower) Select R).ToList()
        bgsRetencion.ResetBindings(False)
    End Sub

    Private Sub dgvRetencion_SelectionChanged(sender As Object, e As EventArgs) Handles dgvRetencion.SelectionChanged
        If dgvRetencion.CurrentRow IsNot Nothing Then
            ' The bound row object itself becomes the current record, so edits and account changes
            ' act on the grid's own item.
            Cls.Retencion = CType(dgvRetencion.CurrentRow.DataBoundItem, retencion)
        Else
            Cls.Retencion = Nothing
        End If
        CargarDatos()
        ' Modify is allowed only when exactly one row is selected.
        btnModificar.Enabled = dgvRetencion.SelectedRows.Count = 1
    End Sub

    Private Sub txtPorc_inscripto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPorc_noinscripto.KeyPress, txtPorc_inscripto.KeyPress, txtMonto_noretencion.KeyPress, txtMinimo_noinscripto.KeyPress, txtMinimo_inscripto.KeyPress
        ' Number filtering for all five amount and percentage boxes is left to contDecimal.
        contDecimal(sender, e.KeyChar, False, 2)
    End Sub

    Private Sub btnBuscarCuenta_Click(sender As Object, e As EventArgs) Handles btnBuscarCuenta.Click
        ' The dialog returns the chosen account in its Tag. If the dialog is closed without OK,
        ' the current account is left as it was.
        Dim _DlgCuenta As New modCuentas.DlgCuenta
        If _DlgCuenta.ShowDialog() = DialogResult.OK Then
            Cls.Retencion.Cuenta = CType(_DlgCuenta.Tag, cuenta)
            MostrarCuenta()
        End If
    End Sub

    Private Sub btnQuitarCuenta_Click(sender As Object, e As EventArgs) Handles btnQuitarCuenta.Click
        Cls.Retencion.Cuenta = Nothing
        MostrarCuenta()
    End Sub

    Private Sub MostrarCuenta()
        ' An account id of 0 or less counts as "no account" and shows the placeholder text.
        If Cls.Retencion.Cuenta.id > 0 Then
            lblCuentaDesc.Text = Cls.Retencion.Cuenta.descripcion
        Else
            lblCuentaDesc.Text = "(Seleccione una cuenta...)"
        End If
    End Sub

    Private Sub btnNuevo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNuevo.Click

        Cls.Retencion = Nothing
        ' The letter set here marks the record as new. btnCancelar_Click only restores accounts
        ' for records marked "U".
        Cls.Retencion.EstadoFila = "N"c
        CargarDatos()
        Habilitar(True)
    End Sub

    Private Sub btnModificar_Click(sender As Object, e As EventArgs) Handles btnModificar.Click
        ' Modify keeps the grid's own row object and marks it "U". Because of this, Cancel reloads
        ' that row's account from the database.
        Cls.Retencion.EstadoFila = "U"c
        Habilitar(True)
    End Sub

    Private Sub btnEliminar_Click(sender As Object, e As EventArgs) Handles btnEliminar.Click
        If MessageBox.Show("¿Está seguro de que desea eliminar el dato?", "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Cls.Retencion.EstadoFila = "D"c
            ' Passes its own sender, which is btnEliminar when the button is clicked. This makes
            ' btnGuardar_Click skip validation and field copying and go straight to persisting the
            ' deletion.
            btnGuardar_Click(sender, Nothing)
            Call btnBuscar_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub txtIdImpuesto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtIdImpuesto.KeyPress
        ' Lets through digits and control keys such as Backspace, and drops every other key.
        If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

#End Region


#Region "Habilitar y Llenar Pantalla que lo requieran"
    ''' <summary>
    ''' True locks the search bar, grid, New, Modify and Delete, and unlocks the fields, Save and
    ''' Cancel. False does the reverse.
    ''' </summary>
    Private Sub Habilitar(ByVal valor As Boolean)
        tsBuscar.Enabled = Not valor
        gbxRetencion.Enabled = valor
        dgvRetencion.Enabled = Not valor
        btnNuevo.Enabled = Not valor
        btnModificar.Enabled = Not valor
        btnEliminar.Enabled = Not valor
        btnGuardar.Enabled = valor
        btnCancelar.Enabled = valor
    End Sub

    Private Sub LimpiarDatos()
        txtNombre.Text = ""
        txtPorc_inscripto.Text = ""
        txtPorc_noinscripto.Text = ""
        txtMonto_noretencion.Text = ""
        txtMinimo_inscripto.Text = ""
        txtMinimo_noinscripto.Text = ""
    End Sub

    Private Sub CargarDatos()
        With Cls.Retencion
            txtNombre.Text = .nombre
            ' The combos are set by text, so the item whose text equals the stored value is
            ' selected.
            cbxTipo.Text = .tipo
            txtPorc_inscripto.Text = .porc_inscripto
            txtPorc_noinscripto.Text = .porc_noinscripto
            txtMonto_noretencion.Text = .monto_noretencion
            txtMinimo_inscripto.Text = .minimo_inscripto
            txtMinimo_noinscripto.Text = .minimo_noinscripto
            cbxTributo.Text = .tributo
            cbxEmpresa.SelectedValue = .empresa_id
            txtIdImpuesto.Text = .vidImpuestoAdic

        End With
        MostrarCuenta()

    End Sub

#End Region

    Private Sub btnGuardar_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click
        If sender IsNot btnEliminar Then
            If ValidateChildren() Then
                With Cls.Retencion
                    .nombre = txtNombre.Text
                    .tipo = cbxTipo.Text
                    ' cuenta_id is taken from the Cuenta object, which the account buttons change.
                    .cuenta_id = .Cuenta.id
                    ' Anything IsNumeric rejects, such as an empty box, is stored as 0. For
                    ' example, "" becomes 0 and "12,5" is converted by CDec.
                    .porc_inscripto = CDec(If(IsNumeric(txtPorc_inscripto.Text), txtPorc_inscripto.Text, 0))
                    .porc_noinscripto = CDec(If(IsNumeric(txtPorc_noinscripto.Text), txtPorc_noinscripto.Text, 0))
                    .monto_noretencion = CDec(If(IsNumeric(txtMonto_noretencion.Text), txtMonto_noretencion.Text, 0))
                    .minimo_inscripto = CDec(If(IsNumeric(txtMinimo_inscripto.Text), txtMinimo_inscripto.Text, 0))
                    .minimo_noinscripto = CDec(If(IsNumeric(txtMinimo_noinscripto.Text), txtMinimo_noinscripto.Text, 0))
                    .tributo = cbxTributo.Text
                    ' With no company selected, SelectedValue is Nothing and CInt gives 0.
                    .empresa_id = CInt(cbxEmpresa.SelectedValue)
                    .vidImpuestoAdic = CInt(If(IsNumeric(txtIdImpuesto.Text), txtIdImpuesto.Text, 0))
                End With
            Else
                Exit Sub
            End If
        End If


        Dim _seGuardo As Boolean = False
        ' The transaction must be opened before persisting. A failure rolls it back and shows the
        ' error, and the form stays in edit mode.
        Cls.IniciarTrn()
        Try
            Cls.PersistirRetencion()
            Cls.gettrn.Commit()
            _seGuardo = True
        Catch ex As Exception
            Cls.gettrn.Rollback()
            MessageBox.Show(My.Resources.ERROR_GUARDAR & vbNewLine & vbNewLine & ex.Message)
        End Try

        If _seGuardo Then
            MessageBox.Show(My.Resources.EXITO_GUARDAR, "Éxito", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' On success the form returns to browse mode first, then the list is reloaded from the
            ' database.
            Call btnCancelar_Click(Nothing, Nothing)
            Call btnBuscar_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        ' The account dialog and the remove button set Cuenta on the row itself, so a row being
        ' modified gets its stored account back.
        If Cls.Retencion.EstadoFila = "U"c Then Cls.Retencion.Cuenta = retencion.FillById(Cls.Retencion.id, Cls.getConn).Cuenta
        ' Clearing the record and re-running the selection handler puts the grid's current row
        ' back into the fields.
        Cls.Retencion = Nothing
        dgvRetencion_SelectionChanged(Nothing, Nothing)
        Habilitar(False)
    End Sub

End Class
