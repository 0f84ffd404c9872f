' A Windows Forms screen that lists income types, filters them by description, and lets the user
' create or edit one with its account, owner and cost centre. Load fills the combos, runs the
' search once to fill the binding source, then binds the grid and locks the edit panel. Selecting
' a row copies the bound ingreso_tipo into the shared Cls object and the edit fields, and every
' later handler reads and writes that one object. Save validates the fields, copies their values
' onto Cls.IngresoTipo and persists it inside a transaction. After a commit it resets the shared
' list in ClsEnumerados and searches again.
Imports System.ComponentModel
Imports modEntities
Imports modEstilos

Public Class FrmTiposIngreso

    ''' <summary>
    ''' Binding source behind the grid; each search replaces its DataSource, so Position indexes the
    ''' filtered list, not Cls.lstIngresoTipo.
    ''' </summary>
    Private IngrsoTipoBinding As New BindingSource
    ''' <summary>
    ''' Holds the record being edited in IngresoTipo, plus the transaction and persistence calls
    ''' that Save uses.
    ''' </summary>
    Private Cls As New ClsIngresoTipo

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Stores the session in the shared ClsVariablesSesion.Instancia before InitializeComponent, so
    ''' the style call in Load can read it.
    ''' </summary>
    Public Sub New(ClsVarSesion As ClsVariablesSesion)

        ' This call is required by the designer.
        ClsVariablesSesion.Instancia = ClsVarSesion
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub FrmTiposGasto_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)

        dgvIngresoTipo.AutoGenerateColumns = False

        cbxPertenece.DataSource = ClsEnumerados.Instancia.lst_tipo_ingreso_pertenece
        With cbxCentroCostos
            .ValueMember = "entidad_id"
            .DisplayMember = "nombre"

            ' Placeholder put first so that index 0 means no cost centre; its entidad_id keeps its
            ' default value, which Save passes through CInt.
            Dim defaultCC = New centro_costo With {
                .nombre = "(Sin especificar)"
            }

            Dim defaultList As New List(Of centro_costo)
            defaultList.Add(defaultCC)
            ' The real cost centres follow the placeholder, sorted by nombre.
            defaultList.AddRange(ClsEnumerados.Instancia.lstCentroCostos.OrderBy(Function(cc) cc.nombre).ToList())
            .DataSource = defaultList

            ' Calculate the width needed for the dropdown list based on the longest string in the collection
            Dim longestString As String = CType(.DataSource, List(Of centro_costo)).Select(Function(i) i.nombre).OrderByDescending(Function(nombre) nombre.Length).FirstOrDefault()
            ' Widens the dropdown to the longest name plus 30 pixels, so a name measuring 170
            ' pixels gives 200; the 1x1 bitmap only supplies a Graphics object to measure with.
            If longestString IsNot Nothing Then
                Using bmp As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(bmp)
                    Dim textSize As SizeF = g.MeasureString(longestString, .Font)
                    .DropDownWidth = textSize.Width + 30
                End Using
            End If

        End With

        ' The search runs before the grid is bound, so the binding source already holds the
        ' filtered list when the grid attaches to it.
        Call btnBuscar_Click(Nothing, Nothing)
        dgvIngresoTipo.DataSource = IngrsoTipoBinding
        Panel1.Enabled = False
        txtGastoTipoBusq.Focus()
    End Sub

    ''' <summary>
    ''' Returns the item at the current position, or Nothing when Position is -1 because the list is
    ''' empty.
    ''' </summary>
    Private Function Gasto_TipoSeleccionado() As ingreso_tipo
        If IngrsoTipoBinding.Position <> -1 Then
            Return CType(IngrsoTipoBinding(IngrsoTipoBinding.Position), ingreso_tipo)
        Else
            Return Nothing
        End If

    End Function

    Private Sub dgvFormaPago_SelectionChanged(sender As Object, e As EventArgs) Handles dgvIngresoTipo.SelectionChanged
        If dgvIngresoTipo.SelectedRows.Count > 0 Then
            ' Cls takes a reference to the bound item, so Save changes that same object in the
            ' list.
            Cls.IngresoTipo = CType(IngrsoTipoBinding(IngrsoTipoBinding.Position), ingreso_tipo)
            With Cls.IngresoTipo
                txtGastoTipo.Text = .descripcion
                txtCuenta.Text = .Cuenta.descripcion
                ' IndexOf returns -1 when pertenece is not among the items, which clears the
                ' selection.
                cbxPertenece.SelectedIndex = cbxPertenece.Items.IndexOf(.pertenece)
                cbxCentroCostos.SelectedValue = .centro_costo_id
            End With
        End If
    End Sub

    Private Sub FrmTiposGasto_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub btnBuscarCuenta_Click(sender As Object, e As EventArgs) Handles btnBuscarCuenta.Click
        ' On OK the dialog's Tag carries the chosen cuenta. Its id is copied as well, so
        ' txtCuenta_Validating finds a non-zero cuenta_id.
        Dim dlg As New modCuentas.DlgCuenta(ClsVariablesSesion.Instancia)

        With dlg
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Cls.IngresoTipo.Cuenta = CType(.Tag, modEntities.cuenta)
                Cls.IngresoTipo.cuenta_id = Cls.IngresoTipo.Cuenta.id
                txtCuenta.Text = Cls.IngresoTipo.Cuenta.descripcion.ToUpper
            End If
        End With
    End Sub

    Private Sub tsbNuevo_Click(sender As Object, e As EventArgs) Handles tsbNuevo.Click
        ' The grid is disabled during entry so that a selection change cannot overwrite the
        ' fields; index 0 selects the placeholder cost centre.
        dgvIngresoTipo.Enabled = False
        txtGastoTipo.Text = ""
        txtCuenta.Text = ""
        cbxCentroCostos.SelectedIndex = 0
        With Cls
            .IngresoTipo = Nothing
            .IngresoTipo.EstadoFila = "N"c
        End With
        txtGastoTipo.Focus()
        Panel1.Enabled = True
    End Sub

    Private Sub tsbModificar_Click(sender As Object, e As EventArgs) Handles tsbModificar.Click
        Panel1.Enabled = True
    End Sub

    ''' <summary>
    ''' Cancel drops the record held in Cls and re-enables the grid, but leaves the field text as it
    ''' is.
    ''' </summary>
    Private Sub btnCancelarEdicion_Click(sender As Object, e As EventArgs) Handles tsbCancelar.Click
        dgvIngresoTipo.Enabled = True
        With Cls
            .IngresoTipo = Nothing
        End With
        Panel1.Enabled = False
    End Sub

    Private Sub btnGuardar_Click(sender As Object, e As EventArgs) Handles tsbGuardar.Click
        ' ValidateChildren runs the Validating handlers below; if any of them sets Cancel, nothing
        ' is saved.
        If ValidateChildren() Then
            With Cls
                Dim guardado As Boolean = False

                ' IniciarTrn comes before the Try because both Commit and Rollback use the
                ' transaction returned by gettrn.
                .IniciarTrn()
                Try

                    ' pertenece takes the combo's displayed text, while the cost centre id comes
                    ' from the entidad_id of the selected item.
                    .IngresoTipo.pertenece = cbxPertenece.Text
                    .IngresoTipo.descripcion = txtGastoTipo.Text
                    .IngresoTipo.centro_costo_id = CInt(cbxCentroCostos.SelectedValue)
                    .PersistirIngresoTipo()

                    .gettrn.Commit()
                    guardado = True

                Catch ex As Exception
                    .gettrn.Rollback()
                    MessageBox.Show(ex.Message)
                End Try

                ' The message and the reload happen only after a commit; on failure the panel
                ' stays enabled so the user can retry.
                If guardado Then
                    MessageBox.Show("¡Exito!" & vbCrLf & "El tipo de ingreso fue registrado con éxito", "¡Alta Exitosa!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ClsEnumerados.Instancia.lstIngresoTipo = Nothing
                    Call btnBuscar_Click(Nothing, Nothing)
                    dgvIngresoTipo.Enabled = True
                    Panel1.Enabled = False

                End If
            End With
        End If
    End Sub

    Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
        ' Sorts by pertenece, then keeps only items whose descripcion contains the search text,
        ' ignoring case, so "ven" matches "Ventas" and an empty box keeps every item.
        Cls.lstIngresoTipo = ClsEnumerados.Instancia.lstIngresoTipo.OrderBy(Function(gt) gt.pertenece).ToList()
        IngrsoTipoBinding.Position = 0
        IngrsoTipoBinding.DataSource = Cls.lstIngresoTipo _
        .Where(Function(i) i.descripcion.ToLower.Contains(txtGastoTipoBusq.Text.ToLower)) _
        .ToList
        ' ResetBindings(False) tells the grid that the item list changed while the schema did not.
        IngrsoTipoBinding.ResetBindings(False)
    End Sub

    Private Sub txtGastoTipoBusq_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtGastoTipoBusq.KeyPress
        ' Pressing Enter in the search box runs the same search as the button.
        If e.KeyChar = ChrW(Keys.Enter) Then
            Call btnBuscar_Click(sender, e)
        End If
    End Sub

    Private Sub txtGastoTipo_Validating(sender As Object, e As CancelEventArgs) Handles txtGastoTipo.Validating
        If txtGastoTipo.Text.Length = 0 Then
            ErrorProvider1.SetError(txtGastoTipo, "Debe ingresar una descripción")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(txtGastoTipo, Nothing)
        End If
    End Sub

    Private Sub txtCuenta_Validating(sender As Object, e As CancelEventArgs) Handles txtCuenta.Validating
        ' The account is checked through cuenta_id on the record, not the text box, so only a
        ' choice made in the dialog satisfies it.
        If Cls.IngresoTipo.cuenta_id = 0 Then
            ErrorProvider1.SetError(txtCuenta, "Debe ingresar una cuenta")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(txtCuenta, Nothing)
        End If
    End Sub
End Class
