' Keeps the list of taxes: the form loads lookup lists into the combo boxes, filters the shared
' tax list by name into a binding source that feeds the grid, and copies the selected row into
' Cls.impuesto and the input fields. Add, modify and delete mark that record with EstadoFila "N",
' "U" or "D" and hand it to Cls.persistirImpuesto, then reload the grid. Habilitar switches
' between browse mode (grid active) and edit mode (input group active). Option Compare Text makes
' plain string comparisons here case-insensitive.
Option Compare Text

Imports modFunciones
Imports modCuentas
Imports modEntities

Public Class FrmImpuesto


    ''' <summary>
    ''' Holds the full tax list and the current record that every handler reads or marks before
    ''' calling persistirImpuesto.
    ''' </summary>
    Private Cls As ClsImpuesto = New ClsImpuesto()
    ''' <summary>
    ''' Sits between the filtered list and the grid; its Position is the selection that the modify
    ''' handlers check.
    ''' </summary>
    Private bgsImpuesto As BindingSource = New BindingSource()

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

    End Sub

    Public Sub New(ByVal ClsVarS As ClsVariablesSesion)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' Stores the session in the shared instance, which styling and the account dialog read
        ' later.
        ClsVariablesSesion.Instancia = ClsVarS
    End Sub

    Private Sub FrmImpuesto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        modEstilos.ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)

        With cbxTipo
            .ValueMember = "id"
            .DisplayMember = "nombre"
            .DataSource = ClsEnumerados.Instancia.lst_tipoImpuesto

        End With

        cbxGrupo.DataSource = ClsEnumerados.Instancia.lstImpuestoGrupo
        cbxBase.DataSource = ClsEnumerados.Instancia.lst_baseCalculoImpuesto


        dgvImpuesto.AutoGenerateColumns = False
        ' Order matters: the list is filtered into the binding source before the grid is attached
        ' to it, and the form starts in browse mode.
        Cls.lstImpuesto = ClsEnumerados.Instancia.lst_impuesto
        busquedaImpuestos(Nothing, Nothing)
        dgvImpuesto.DataSource = bgsImpuesto
        Habilitar(False)
    End Sub

    Private Sub busquedaImpuestos(sender As Object, e As EventArgs) Handles buscarImpuestos.Click
        ' Case-insensitive substring match, because both sides go through ToLower: "iva" matches
        ' "IVA 21%", and an empty search box matches every record.
        bgsImpuesto.Position = 0
        bgsImpuesto.DataSource = (From i In Cls.lstImpuesto Where i.nombre.ToLower.Contains(txtNombreBus.Text.ToLower)).ToList
        ' False tells the bound grid to reread the items only, since the columns and their schema
        ' stay the same.
        bgsImpuesto.ResetBindings(False)
    End Sub

    Private Sub btnAgregar_Click(sender As Object, e As EventArgs) Handles btnAgregar.Click
        ' A fresh record marked "N", so persistirImpuesto treats it as an insert.
        Cls.impuesto = New impuesto()
        Cls.impuesto.EstadoFila = "N"c
        limpiarCampos()
        Habilitar(True)
    End Sub

    Private Sub ModificarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModificarToolStripMenuItem.Click
        ' Edit mode opens only when a row is selected.
        If bgsImpuesto.Position > -1 Then
            Cls.impuesto.EstadoFila = "U"c
            dgvImpuesto.Enabled = True
            Habilitar(True)
        End If
    End Sub

    Private Sub btnModificar_Click(sender As Object, e As EventArgs) Handles btnModificar.Click
        If bgsImpuesto.Position > -1 Then
            Cls.impuesto.EstadoFila = "U"c
            dgvImpuesto.Enabled = True
            Habilitar(True)
        End If
    End Sub


    Private Sub btnBuscarCuenta_Click(sender As Object, e As EventArgs) Handles btnBuscarCuenta.Click
        ' The dialog returns the chosen account in Tag; both the object and its id are kept,
        ' because cargarCampos later reads Cuenta.descripcion for the tooltip.
        With New DlgCuenta(ClsVariablesSesion.Instancia)
            If .ShowDialog = DialogResult.OK Then
                Cls.impuesto.Cuenta = .Tag
                Cls.impuesto.cuenta_id = .Tag.id
                lblCuenta.Text = Cls.impuesto.cuenta_id
                ToolTip1.SetToolTip(lblCuenta, Cls.impuesto.Cuenta.descripcion)
            End If
        End With
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        limpiarCampos()
        Habilitar(False)
        ' Re-running the selection handler reloads Cls.impuesto and the fields from the grid's
        ' current row, which discards typed values and any unsaved new record.
        dgvImpuesto_SelectionChanged(Nothing, Nothing)
    End Sub

    Private Sub btnBorrar_Click(sender As Object, e As EventArgs) Handles btnBorrar.Click
        Dim Result As MsgBoxResult
        Result = MessageBox.Show("Esta seguro que desea eliminar el impuesto?", "Eliminar", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Result = MsgBoxResult.Yes Then
            Cls.impuesto.EstadoFila = "D"c
            Cls.persistirImpuesto()
        End If
        ' The list is reloaded whether or not the user confirmed.
        busquedaImpuestos(Nothing, Nothing)
    End Sub

    Private Sub EliminarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminarToolStripMenuItem.Click
        Dim Result As MsgBoxResult
        Result = MessageBox.Show("Esta seguro que desea eliminar el impuesto?", "Eliminar", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Result = MsgBoxResult.Yes Then
            Cls.impuesto.EstadoFila = "D"c
            Cls.persistirImpuesto()
        End If
        busquedaImpuestos(Nothing, Nothing)
    End Sub

    Private Sub dgvImpuesto_SelectionChanged(sender As Object, e As EventArgs) Handles dgvImpuesto.SelectionChanged
        ' An empty list gives Position -1, so Cls.impuesto becomes Nothing and the fields are
        ' cleared.
        If bgsImpuesto.Position > -1 AndAlso bgsImpuesto.Position < bgsImpuesto.Count Then
            Cls.impuesto = bgsImpuesto(bgsImpuesto.Position)
            cargarCampos()
        Else
            Cls.impuesto = Nothing
            limpiarCampos()
        End If

    End Sub

    Private Sub txtValor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtValor.KeyPress
        ' The pressed key is replaced by whatever contDecimal returns.
        e.KeyChar = contDecimal(sender, e.KeyChar, False, 2)
    End Sub

    Private Sub Habilitar(ByVal valor As Boolean)
        ' In edit mode the grid and the add and modify buttons are off, so the selection can't
        ' change the record being edited.
        dgvImpuesto.Enabled = Not valor
        gbxImpuesto.Enabled = valor
        btnAgregar.Enabled = Not valor
        btnModificar.Enabled = Not valor
        btnGuardar.Enabled = valor
        btnCancelar.Enabled = valor
    End Sub

    Private Sub cargarCampos()
        txtNombre.Text = Cls.impuesto.nombre
        lblCuenta.Text = Cls.impuesto.cuenta_id
        ToolTip1.SetToolTip(lblCuenta, Cls.impuesto.Cuenta.descripcion)

        ' The combos are set through Text, so a stored value only selects an item when it matches
        ' the displayed text.
        cbxTipo.Text = Cls.impuesto.tipo
        cbxGrupo.Text = Cls.impuesto.grupo
        cbxBase.Text = Cls.impuesto.base_calculo
        txtValor.Text = Cls.impuesto.valor
        nudOrden.Value = Cls.impuesto.orden
    End Sub

    Private Sub limpiarCampos()
        txtNombre.Text = ""
        cbxTipo.Text = ""
        cbxBase.Text = ""
        cbxGrupo.Text = ""

        ' Placeholder text shown while no account is chosen.
        lblCuenta.Text = "(Seleccione..)"
        ToolTip1.SetToolTip(lblCuenta, "Seleccione una cuenta")

        txtValor.Text = ""
        nudOrden.Value = 0
    End Sub

    Private Sub btnGuardar_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click
        errorP.Dispose()
        ' ValidateChildren runs the Validating handlers below and returns False if any of them
        ' cancels. The checks that follow report only the first missing item: name, then account,
        ' then value.
        If ValidateChildren Then
            If txtNombre.Text = "" Then
                errorP.SetError(txtNombre, "Indique el nombre")
            ElseIf Cls.impuesto.cuenta_id = Nothing Then
                errorP.SetError(lblCuenta, "Indique la Cuenta")
            ElseIf txtValor.TextLength = 0 Then
                errorP.SetError(txtValor, "Indique le valor")
            Else
                ' The form leaves edit mode before the copy and the save, and goes back to it
                ' when the save fails.
                Habilitar(False)
                ' Text is copied into the record here; valor and orden rely on Visual Basic's
                ' implicit conversion from the control values.
                Cls.impuesto.nombre = txtNombre.Text
                Cls.impuesto.tipo = cbxTipo.Text
                Cls.impuesto.grupo = cbxGrupo.Text
                Cls.impuesto.base_calculo = cbxBase.Text
                Cls.impuesto.valor = txtValor.Text
                Cls.impuesto.orden = nudOrden.Value
                ' On success the reload refreshes the grid and, through the selection handler, the
                ' fields; on failure edit mode returns so the user can retry.
                If Cls.persistirImpuesto() Then busquedaImpuestos(Nothing, Nothing) Else Habilitar(True)
            End If
        End If
    End Sub


    Private Sub Button2_Click(sender As Object, e As EventArgs)
        Close()
    End Sub


    Private Sub txtNombre_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtNombre.Validating
        If txtNombre.Text.Length = 0 Then
            errorP.SetError(txtNombre, "Complete el campo nombre")
            ' Cancel keeps the focus on the control and makes ValidateChildren fail.
            e.Cancel = True
        Else
            errorP.SetError(txtNombre, Nothing)
        End If
    End Sub

    Private Sub cbxTipo_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbxTipo.Validating
        If (cbxTipo.Text.Length = 0) Then
            errorP.SetError(cbxTipo, "Elija una opcion")
            e.Cancel = True
        Else
            errorP.SetError(cbxTipo, Nothing)
        End If
    End Sub

    Private Sub cbxBase_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbxBase.Validating
        If (cbxBase.Text.Length = 0) Then
            errorP.SetError(cbxBase, "Elija una opcion")
            e.Cancel = True
        Else
            errorP.SetError(cbxBase, Nothing)
        End If
    End Sub


    Private Sub txtValor_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtValor.Validating
        ' Any text that IsNumeric rejects is flagged and the focus stays in the box.
        If Not IsNumeric(txtValor.Text) Or txtValor.Text.Length = 0 Then
            If Not IsNumeric(txtValor.Text) Then
                errorP.SetError(txtValor, "El campo valor debe ser numerico")
            Else
                errorP.SetError(txtValor, "Complete el campo valor")
            End If

            e.Cancel = True
        Else
            errorP.SetError(txtValor, Nothing)
        End If
    End Sub

    Private Sub cbxGrupo_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbxGrupo.Validating
        ' The group is required only while the combo is enabled, and text made only of spaces
        ' counts as empty because of Trim.
        If cbxGrupo.Enabled = True AndAlso cbxGrupo.Text.Trim.Length = 0 Then
            errorP.SetError(sender, "Indique el grupo")
            e.Cancel = True
        Else
            errorP.SetError(sender, Nothing)
        End If
    End Sub
End Class
