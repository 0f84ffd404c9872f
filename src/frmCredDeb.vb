' Maintains credit and debit note types through a WinForms screen: a grid bound through a
' BindingSource lists the shared type list, and a detail group edits the selected record.
' Selecting a row puts that entity into Cls.CredDebTipo and copies it into the detail controls.
' New and Modify switch to edit mode and tag the entity with a row state; Save validates, copies
' the controls back and persists inside a transaction. Cancel or a successful save returns to
' browse mode and reloads the list.
Imports modEntities
Imports System.ComponentModel

Public Class frmCredDeb

    Dim Cls As New ClsNotaCreditoDebito
    Dim bgsCredDeb As New BindingSource
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub
    Public Sub New(ClsVarSes As modEntities.ClsVariablesSesion)

        ' The shared session is replaced before InitializeComponent, so it is already set when the
        ' form's Load handler reads it.
        ClsVariablesSesion.Instancia = ClsVarSes

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

    End Sub

    Private Sub CargarCredDeb()
        With Cls.CredDebTipo
            txtDescripcion.Text = .descripcion
            cbxAplicable.SelectedItem = .aplicable
            cbxTipoNota.SelectedItem = .tipo_nota
        End With
    End Sub
    ''' <summary>
    ''' Browse mode (False) allows search, new and modify but locks the detail group and Save; edit
    ''' mode (True) does the opposite.
    ''' </summary>
    Private Sub Habilitar(ByVal valor As Boolean)
        btnBuscar.Enabled = Not valor
        btnNuevo.Enabled = Not valor
        btnModificar.Enabled = Not valor
        GroupBox1.Enabled = valor
        btnGuardar.Enabled = valor
    End Sub

    Dim bandera As Boolean = True
    Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click


        Filtrar()

    End Sub
    ''' <summary>
    ''' The search is case-insensitive and matches on descripcion or aplicable; empty search text
    ''' binds the full shared list instead of a filtered copy.
    ''' </summary>
    Private Sub Filtrar()
        Dim filtro = txtBuscar.Text
        bgsCredDeb.Position = 0
        If (txtBuscar.TextLength > 0) Then
            bgsCredDeb.DataSource = ClsEnumerados.Instancia.lst_credDebTipo.Where(Function(s) s.descripcion.ToLower.Contains(filtro.ToLower) Or s.aplicable.ToLower.Contains(filtro.ToLower)).ToList
        Else
            bgsCredDeb.DataSource = ClsEnumerados.Instancia.lst_credDebTipo
        End If

        ' Resetting the bindings makes the grid redraw after the data source has been swapped.
        bgsCredDeb.ResetBindings(False)
    End Sub

    Private Sub btnBuscarCuent_Click(sender As Object, e As EventArgs) Handles btnBuscarCuent.Click
        Dim dlg As New modCuentas.DlgCuenta(modEntities.ClsVariablesSesion.Instancia)
        If (dlg.ShowDialog = DialogResult.OK) Then
            Cls.CredDebTipo.Cuenta = CType(dlg.Tag, modEntities.cuenta)
            ' IIf shows the placeholder text when the chosen account's id is 0 and the id
            ' otherwise.
            lblNroCuenta.Text = IIf(Cls.CredDebTipo.Cuenta.id = 0, "(Seleccione una cuenta)", Cls.CredDebTipo.Cuenta.id)
        End If

    End Sub

    Private Sub txtDescrip_Validating(sender As Object, e As CancelEventArgs) Handles txtDescripcion.Validating
        Dim txt = DirectCast(sender, TextBox)
        ' Setting e.Cancel keeps focus on the control and makes ValidateChildren in Save return
        ' False. A disabled control skips the check.
        If txt.Enabled AndAlso txt.Text.Trim.Length = 0 Then
            ErrorProvider1.SetError(sender, "Complete la descripción")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(sender, Nothing)
            txt = Nothing
        End If
    End Sub

    Private Sub btnBuscarCuent_Validating(sender As Object, e As CancelEventArgs) Handles btnBuscarCuent.Validating
        Dim txt = DirectCast(sender, Button)
        ' Blocks saving until an account with a nonzero id is set on the entity.
        If txt.Enabled AndAlso Cls.CredDebTipo.Cuenta.id = 0 Then
            ErrorProvider1.SetError(sender, "Indique la cuenta")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(sender, Nothing)

        End If
        txt = Nothing
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        dgvCredDeb.Enabled = True
        Habilitar(False)
        Cls.CredDebTipo = Nothing
        Filtrar()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)


        Me.Close()

    End Sub

    Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
        Filtrar()
    End Sub

    Private Sub dgvCredDeb_SelectionChanged(sender As Object, e As EventArgs) Handles dgvCredDeb.SelectionChanged
        If dgvCredDeb.CurrentRow IsNot Nothing Then
            ' The grid row's bound item becomes the entity that Modify and Save work on.
            Cls.CredDebTipo = CType(dgvCredDeb.CurrentRow.DataBoundItem, cred_deb_tipo)
            ' Save stays enabled only while both the grid and the detail group are enabled.
            btnGuardar.Enabled = dgvCredDeb.Enabled AndAlso GroupBox1.Enabled
            lblNroCuenta.Text = (Cls.CredDebTipo.cuenta_id)
        Else
            Cls.CredDebTipo = Nothing
        End If

        CargarCredDeb()
    End Sub

    Private Sub btnNuevo_Click(sender As Object, e As EventArgs) Handles btnNuevo.Click
        Habilitar(True)
        dgvCredDeb.Enabled = False
        Cls.CredDebTipo = Nothing
        ' "N" marks the entity for insertion when it is persisted.
        Cls.CredDebTipo.EstadoFila = "N"c

        CargarCredDeb()
    End Sub

    Private Sub btnModificar_Click_1(sender As Object, e As EventArgs) Handles btnModificar.Click
        ' "U" marks the current entity for update when it is persisted.
        Cls.CredDebTipo.EstadoFila = "U"c
        Habilitar(True)
    End Sub

    Private Sub btnGuardar_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click
        If ValidateChildren() Then

            With Cls.CredDebTipo
                .descripcion = txtDescripcion.Text
                .aplicable = cbxAplicable.Text
                .tipo_nota = cbxTipoNota.Text
                ' cuenta_id is taken from the account picked in the dialog, so a new account
                ' choice is carried into the saved row.
                .cuenta_id = .Cuenta.id
            End With
            ' Persisting and committing run on the transaction opened here. On any exception it is
            ' rolled back and the form stays in edit mode so the user can retry.
            Cls.IniciarTrn()
            Dim ok = False

            Try
                Cls.PersistirCreDeb()
                Cls.gettrn.Commit()
                ok = True
            Catch ex As Exception
                Cls.gettrn.Rollback()

                MessageBox.Show("Ha ocurrido un error. " & vbNewLine & ex.Message)

            End Try
            If ok Then
                dgvCredDeb.Enabled = True
                Filtrar()
                ' Reuses Cancel to return to browse mode and clear the current entity.
                btnCancelar_Click(Nothing, Nothing)

                ' After a save any search filter is dropped.
                bgsCredDeb.DataSource = ClsEnumerados.Instancia.lst_credDebTipo
                bgsCredDeb.ResetBindings(False)
            End If

        End If
    End Sub

    Private Sub frmCredDeb_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        modEstilos.ClsEstilo.AplicarEstilo(Me, modEntities.ClsVariablesSesion.Instancia)

        Me.Icon = modFunciones.FuncUtiles.Bytes2Icon(ClsVariablesSesion.Instancia.Sucursal.pic_icon)
        Me.Text = "Administrar Crédito/Débito"

        ' Turning off column generation before binding keeps only the grid's designer columns.
        dgvCredDeb.AutoGenerateColumns = False

        ' The combo lists are bound before the grid, so CargarCredDeb can match SelectedItem
        ' against their items when the first row is selected.
        cbxTipoNota.DataSource = ClsEnumerados.Instancia.lst_tipoImpuesto
        cbxAplicable.DataSource = ClsEnumerados.Instancia.lst_Cred_Deb_Tipo_Aplicable

        bgsCredDeb.DataSource = ClsEnumerados.Instancia.lst_credDebTipo

        dgvCredDeb.DataSource = bgsCredDeb

        Habilitar(False)

        ' Applies whatever is in the search box to the initial list.
        btnBuscar_Click(Nothing, Nothing)
    End Sub
End Class
