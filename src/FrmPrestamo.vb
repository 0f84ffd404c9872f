' Registers a loan, either granted or requested, held in Cls.Prestamo together with its payment
' lines. The constructors preset the loan's type, counterpart entity and conciliado flag. Load
' fills the combos and then CargarPrestamo sets the title and the counterpart mode. Each line is
' built from the payment-form combo, an optional cheque dialog and the amount box, then added to
' lst_PrestamoLinea, and the grid is rebound so its total updates. The handlers share
' Cls.PrestamoLinea, Cls.Cheque and the modificando flag, and Confirmar saves everything inside
' one transaction.
Option Compare Text
Imports modEntities
Imports modFunciones
Imports modTarjeta
Public Class FrmPrestamo
    ''' <summary>
    ''' Holds the loan under construction plus the working line, cheque and payment form that the
    ''' handlers below pass between each other.
    ''' </summary>
    Private Cls As New ClsPrestamos
    ''' <summary>
    ''' Only the type and conciliado are set here, so the entity is left for the user to pick
    ''' through the search dialog.
    ''' </summary>
    Sub New(tipoPrestamo As String, conciliado As Boolean)
        InitializeComponent()
        Cls.Prestamo.tipo = tipoPrestamo
        Cls.Prestamo.v_conciliado = conciliado
    End Sub
    ''' <summary>
    ''' The type is always OTORGADO here, and the branch's own entity is preset. When that entity
    ''' reports isSucursal, CargarPrestamo checks the branch radio and selects the branch in
    ''' cbxSucursal.
    ''' </summary>
    Sub New(sucursal As sucursal, conciliado As Boolean)
        InitializeComponent()
        Cls.Prestamo.tipo = "OTORGADO"
        Cls.Prestamo.Entidad = sucursal.Entidad
        Cls.Prestamo.entidad_id = sucursal.entidad_id
        Cls.Prestamo.v_conciliado = conciliado

    End Sub
    ''' <summary>
    ''' entidad_id is copied from the entity because the labels and the entity validation test it
    ''' against 0.
    ''' </summary>
    Sub New(tipoPrestamo As String, entidad As entidad, conciliado As Boolean)
        InitializeComponent()
        Cls.Prestamo.tipo = tipoPrestamo
        Cls.Prestamo.Entidad = entidad
        Cls.Prestamo.entidad_id = entidad.id
        Cls.Prestamo.v_conciliado = conciliado
    End Sub

    ''' <summary>
    ''' The combos are filled before CargarPrestamo because it sets cbxSucursal.SelectedValue, which
    ''' needs the DataSource in place.
    ''' </summary>
    Private Sub FrmPrestamo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        modEstilos.ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        Me.Icon = Bytes2Icon(ClsVariablesSesion.Instancia.Sucursal.pic_icon)
        dgvLineas.AutoGenerateColumns = False
        dtpFecha.Value = ClsMain.FechaHoy
        dtpVencimiento.Value = ClsMain.FechaHoy
        txtInteres.Text = 0
        ' Close does not exit this method, so the setup below still runs after an invalid cash
        ' register is detected.
        If Not ClsVariablesSesion.Instancia.Usuario.CajaValida(True) Then Close()

        With cbxSucursal
            .ValueMember = "id"
            .DisplayMember = "v_EmpresaSucursal"
            ' Only branches of other companies are offered, because the session company's own
            ' branches are filtered out.
            .DataSource = ClsEnumerados.Instancia.lst_Sucursal.Where(Function(s) s.empresa_id <> ClsVariablesSesion.Instancia.Empresa.id).ToList
        End With

        With cbxFormaPago
            .ValueMember = "id"
            .DisplayMember = "nombre"
            ' Under Option Compare Text these = tests on tipo ignore case, but the Contains test
            ' below is a .NET string method and stays case-sensitive. A requested loan offers
            ' cash, metal and third-party cheques, while a granted one accepts any tipo containing
            ' CHEQUE, so own cheques as well.
            If Cls.Prestamo.tipo = "SOLICITADO" Then
                .DataSource = ClsEnumerados.Instancia.Formas_Pago.Where(Function(f) f.tipo = "EFECTIVO" Or
                                                                                    f.tipo = "METAL" Or
                                                                                    f.tipo = "CHEQUE TERCERO").ToList
            Else
                .DataSource = ClsEnumerados.Instancia.Formas_Pago.Where(Function(f) f.tipo = "EFECTIVO" Or
                    f.tipo = "METAL" Or
                    f.tipo.Contains("CHEQUE")).ToList
            End If
        End With


        CargarPrestamo()
    End Sub
    ''' <summary>
    ''' The loan's own branch is always the session branch, whatever the constructor set. Only the
    ''' counterpart differs between the two types.
    ''' </summary>
    Private Sub CargarPrestamo()
        With Cls.Prestamo
            .Sucursal = ClsVariablesSesion.Instancia.Sucursal
            .sucursal_id = .Sucursal.id
            If .tipo = "OTORGADO" Then
                Me.Text = "Otorgar Préstamo"
                If .Entidad.isSucursal Then
                    rbtSucursal.Checked = True
                    ' If no branch matches the entity, the combo keeps whatever item it already
                    ' had selected.
                    Dim sucursal = ClsEnumerados.Instancia.lst_Sucursal.Find(Function(x) x.entidad_id = .entidad_id)
                    If sucursal IsNot Nothing Then cbxSucursal.SelectedValue = sucursal.id
                    lblEntidad.Text = "(Seleccione una entidad...)"
                Else
                    rbtEntidad.Checked = True
                    ' The entity name is shown when entidad_id is above 0, and the placeholder
                    ' otherwise.
                    lblEntidad.Text = IIf(.entidad_id > 0, .Entidad.AyN, "(Seleccione una entidad...)")

                End If
            Else
                Me.Text = "Solicitar Préstamo"
                ' A requested loan always has an entity as counterpart, so the branch radio is
                ' disabled.
                rbtEntidad.Checked = True
                rbtSucursal.Enabled = False
                rbtEntidad.Checked = True
                lblEntidad.Text = IIf(.entidad_id > 0, .Entidad.AyN, "(Seleccione una entidad...)")
            End If

        End With
    End Sub

    ''' <summary>
    ''' The two radios are kept exclusive by hand. Checking rbtSucursal sets rbtEntidad to False,
    ''' which re-enters this handler and sets rbtSucursal to True again; that is no change, so the
    ''' recursion stops there. Afterwards only the control for the active mode stays enabled.
    ''' </summary>
    Private Sub rbt_CheckedChanged(sender As Object, e As EventArgs) Handles rbtEntidad.CheckedChanged, rbtSucursal.CheckedChanged
        If sender Is rbtSucursal Then
            rbtEntidad.Checked = Not rbtSucursal.Checked
        Else
            rbtSucursal.Checked = Not rbtEntidad.Checked
        End If
        cbxSucursal.Enabled = rbtSucursal.Checked
        btnBuscarEntidad.Enabled = rbtEntidad.Checked
    End Sub

    ''' <summary>
    ''' The dialog returns the chosen entity in Tag. On any other result the previous entity and
    ''' label are kept.
    ''' </summary>
    Private Sub btnBuscarEntidad_Click(sender As Object, e As EventArgs) Handles btnBuscarEntidad.Click
        Dim frm As New modEntidad.DlgEntidad(ClsVariablesSesion.Instancia)
        If frm.ShowDialog() = DialogResult.OK Then
            Cls.Prestamo.Entidad = frm.Tag
            Cls.Prestamo.entidad_id = Cls.Prestamo.Entidad.id
            lblEntidad.Text = Cls.Prestamo.Entidad.AyN
        End If
    End Sub

    ''' <summary>
    ''' Both boxes share this filter, and the character returned by contDecimal replaces the one
    ''' typed.
    ''' </summary>
    Private Sub txtDecimal_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtInteres.KeyPress, txtImporte.KeyPress
        e.KeyChar = contDecimal(sender, e.KeyChar, False, 2)
    End Sub
    ''' <summary>
    ''' Non-numeric interest is reset to 0 on leave, and Confirmar applies the same fallback again.
    ''' </summary>
    Private Sub txtInteres_Leave(sender As Object, e As EventArgs) Handles txtInteres.Leave
        If Not IsNumeric(txtInteres.Text) Then txtInteres.Text = 0
    End Sub

    ''' <summary>
    ''' Both date validators test the same pair, so each one puts the error on the other picker.
    ''' Equal dates pass.
    ''' </summary>
    Private Sub dtpFecha_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles dtpFecha.Validating
        If dtpFecha.Value > dtpVencimiento.Value Then
            ErrorProvider1.SetError(dtpVencimiento, "El vencimiento debe ser posterior a la fecha del préstamo")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(dtpVencimiento, Nothing)
        End If
    End Sub

    Private Sub dtpVencimiento_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles dtpVencimiento.Validating
        If dtpFecha.Value > dtpVencimiento.Value Then
            ErrorProvider1.SetError(dtpFecha, "La fecha del préstamo debe ser anterior al vencimiento")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(dtpFecha, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Whitespace-only text counts as empty.
    ''' </summary>
    Private Sub txtNroPrestamo_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtNroPrestamo.Validating
        If txtNroPrestamo.Text.Trim.Length = 0 Then
            ErrorProvider1.SetError(txtNroPrestamo, "Indique el número del prestamo")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(txtNroPrestamo, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this validates the search button, and the error is attached to that
    ''' button. The check applies only in entity mode, because in branch mode the entity comes from
    ''' cbxSucursal at confirmation.
    ''' </summary>
    Private Sub lblEntidad_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles btnBuscarEntidad.Validating
        If rbtEntidad.Checked And Cls.Prestamo.entidad_id = 0 Then
            ErrorProvider1.SetError(sender, "Indique la entidad")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(sender, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Keeps Cls.PrestamoLinea pointing at the bound item of the grid's current row, or at Nothing
    ''' when there is none.
    ''' </summary>
    Private Sub dgvLineas_SelectionChanged(sender As Object, e As EventArgs) Handles dgvLineas.SelectionChanged
        If dgvLineas.CurrentRow IsNot Nothing Then
            Cls.PrestamoLinea = dgvLineas.CurrentRow.DataBoundItem
        Else
            Cls.PrestamoLinea = Nothing
        End If
    End Sub

    ''' <summary>
    ''' An own cheque is always created, and a third-party cheque is created for requested loans but
    ''' picked from existing ones for granted loans. Any other form clears Cls.Cheque, so the line
    ''' carries no cheque.
    ''' </summary>
    Private Sub cbxFormaPago_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxFormaPago.SelectedIndexChanged
        If cbxFormaPago.SelectedItem IsNot Nothing Then
            Cls.FormaPago = cbxFormaPago.SelectedItem
            With Cls.FormaPago
                If .tipo = "CHEQUE PROPIO" Then
                    ' When editing, the line's current cheque movement is kept so the form opens
                    ' with that cheque. A new line starts from a line of its own, not the selected one.
                    If Not modificando Then Cls.PrestamoLinea = Nothing
                    CrearChequePropio()

                ElseIf .tipo = "CHEQUE TERCERO" Then
                    If Cls.Prestamo.tipo = "SOLICITADO" Then
                        CrearChequeTercero()
                    Else
                        BuscarChequeTercero()
                    End If
                Else
                    Cls.Cheque = Nothing
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' On OK the cheque amount becomes the importe and the line is added at once. On cancel the
    ''' combo goes back to the line's payment form, or to the second item when the line has none,
    ''' and the working line is reset.
    ''' </summary>
    Private Sub CrearChequePropio()
        Dim frm As New FrmCheque(Cls.PrestamoLinea.v_ChequeMovimiento.Cheque, True, Nothing)
        If frm.ShowDialog = DialogResult.OK Then
            Cls.Cheque = frm.Tag
            txtImporte.Text = Cls.Cheque.importe
            btnAgregarLinea_Click(Nothing, Nothing)
        Else
            If Cls.PrestamoLinea.forma_pago_id > 0 Then
                cbxFormaPago.SelectedValue = Cls.PrestamoLinea.forma_pago_id
            Else
                cbxFormaPago.SelectedValue = cbxFormaPago.Items(1).id
            End If
            btnCancelarLinea_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub CrearChequeTercero()
        ' This is the modTarjeta version of FrmCheque, which creates a new third-party cheque.
        Dim frm As New modTarjeta.FrmCheque(ClsVariablesSesion.Instancia, Nothing)
        If frm.ShowDialog = DialogResult.OK Then
            Cls.Cheque = frm.Tag
            txtImporte.Text = Cls.Cheque.importe
            btnAgregarLinea_Click(Nothing, Nothing)
        Else
            If Cls.PrestamoLinea.forma_pago_id > 0 Then
                cbxFormaPago.SelectedValue = Cls.PrestamoLinea.forma_pago_id
            Else
                cbxFormaPago.SelectedValue = cbxFormaPago.Items(1).id
            End If
        End If
    End Sub

    ''' <summary>
    ''' The cheques already present on this loan's lines are passed to the dialog along with the
    ''' flags.
    ''' </summary>
    Private Sub BuscarChequeTercero()
        Dim conciliado As Boolean = True
        Dim frm As New DlgCheque(conciliado,
                                 Cls.Prestamo.lst_PrestamoLinea.Select(Function(x) x.v_ChequeMovimiento.Cheque).ToList,
                                 True, True, False, False)
        If frm.ShowDialog = DialogResult.OK Then
            Cls.Cheque = frm.Tag
            txtImporte.Text = Cls.Cheque.importe
            btnAgregarLinea_Click(Nothing, Nothing)
        Else
            If Cls.PrestamoLinea.forma_pago_id > 0 Then
                cbxFormaPago.SelectedValue = Cls.PrestamoLinea.forma_pago_id
            Else
                cbxFormaPago.SelectedValue = cbxFormaPago.Items(1).id
            End If
        End If
    End Sub
    ''' <summary>
    ''' Pressing Enter in the amount box adds or confirms the line, just like the button.
    ''' </summary>
    Private Sub txtImporte_KeyDown(sender As Object, e As KeyEventArgs) Handles txtImporte.KeyDown
        If e.KeyCode = Keys.Enter Then btnAgregarLinea_Click(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' The amount must be numeric, and only the exact text "0" is rejected. In edit mode the
    ''' selected line object is updated in place and the button returns to its Add look.
    ''' </summary>
    Private Sub btnAgregarLinea_Click(sender As Object, e As EventArgs) Handles btnAgregarLinea.Click
        If IsNumeric(txtImporte.Text) AndAlso txtImporte.Text <> "0" Then
            If modificando Then
                btnAgregarLinea.Image = My.Resources.Resources.add
                ToolTip1.SetToolTip(btnAgregarLinea, "Agregar")
            Else
                Cls.PrestamoLinea = Nothing
                Cls.Prestamo.lst_PrestamoLinea.Add(Cls.PrestamoLinea)
            End If
            With Cls.PrestamoLinea
                .Prestamo = Cls.Prestamo
                .Forma_pago = cbxFormaPago.SelectedItem
                .forma_pago_id = .Forma_pago.id

                .v_ChequeMovimiento.Cheque = Cls.Cheque
                .importe = txtImporte.Text
            End With
            ' Clearing and resetting DataSource makes the grid re-read the list and raises
            ' DataBindingComplete, which recomputes the total.
            dgvLineas.DataSource = Nothing
            dgvLineas.DataSource = Cls.Prestamo.lst_PrestamoLinea
            btnCancelarLinea_Click(Nothing, Nothing)
            txtImporte.Select()
        End If

    End Sub

    ''' <summary>
    ''' Resets all working state. Setting the combo to its first item can raise
    ''' SelectedIndexChanged, and re-enabling the grid ends edit mode.
    ''' </summary>
    Private Sub btnCancelarLinea_Click(sender As Object, e As EventArgs) Handles btnCancelarLinea.Click
        Cls.Cheque = Nothing
        Cls.PrestamoLinea = Nothing

        txtImporte.Text = ""
        cbxFormaPago.SelectedValue = cbxFormaPago.Items(0).id
        modificando = False
        dgvLineas.Enabled = True
    End Sub

    ''' <summary>
    ''' The menu opens only over a row, and that row becomes the working line for Modificar and
    ''' Quitar.
    ''' </summary>
    Private Sub cmsLineas_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsLineas.Opening
        If dgvLineas.CurrentRow IsNot Nothing Then
            Cls.PrestamoLinea = dgvLineas.CurrentRow.DataBoundItem
        Else
            Cls.PrestamoLinea = Nothing
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Stays True from Modificar until the next add or cancel. The grid is disabled meanwhile, so
    ''' the working line cannot change.
    ''' </summary>
    Dim modificando As Boolean = False
    Private Sub btnModificarLinea_Click(sender As Object, e As EventArgs) Handles btnModificarLinea.Click
        ' modificando is set before the combo changes, so a cheque payment form re-opens its
        ' dialog on this line instead of clearing it.
        modificando = True
        btnAgregarLinea.Image = My.Resources.Resources.predeterminado
        ToolTip1.SetToolTip(btnAgregarLinea, "Confirmar")
        dgvLineas.Enabled = False
        cbxFormaPago.SelectedValue = Cls.PrestamoLinea.forma_pago_id
        txtImporte.Text = Cls.PrestamoLinea.importe
    End Sub

    Private Sub btnQuitarLinea_Click(sender As Object, e As EventArgs) Handles btnQuitarLinea.Click
        ' Unbinding raises SelectionChanged, which clears Cls.PrestamoLinea, so the line is kept first.
        Dim linea = Cls.PrestamoLinea
        dgvLineas.DataSource = Nothing
        ' The grid is unbound around Remove so it rebinds to the shortened list and the total is
        ' recalculated.
        ' The position goes back to the first row: Mono fails when the old one is past the new list's end.
        BindingContext(Cls.Prestamo.lst_PrestamoLinea).Position = 0
        Cls.Prestamo.lst_PrestamoLinea.Remove(linea)
        dgvLineas.DataSource = Cls.Prestamo.lst_PrestamoLinea
    End Sub

    ''' <summary>
    ''' The total is the sum of v_ImportePeso over all lines, so it is recalculated on every rebind,
    ''' including after a removal.
    ''' </summary>
    Private Sub dgvLineas_DataBindingComplete(sender As System.Object, e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvLineas.DataBindingComplete
        lblTotal.Text = Cls.Prestamo.lst_PrestamoLinea.Sum(Function(x) x.v_ImportePeso)
    End Sub

    Private Sub btnConfirmar_Click(sender As Object, e As EventArgs) Handles btnConfirmar.Click
        ' ValidateChildren runs every Validating handler, and any cancelled one blocks saving. The
        ' confirmation defaults to No.
        If ValidateChildren Then
            If MessageBox.Show("¿Confirma que desea dar de alta el préstamo?", "Confirmación", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                With Cls.Prestamo
                    .fecha = dtpFecha.Value
                    .nro_prestamo = txtNroPrestamo.Text
                    .vencimiento = dtpVencimiento.Value
                    .cuotas = nudCuotas.Value
                    .interes = IIf(IsNumeric(txtInteres.Text), txtInteres.Text, 0)
                    If rbtSucursal.Checked Then
                        ' In branch mode the entity selected in cbxSucursal replaces any entity
                        ' chosen earlier.
                        .Entidad = cbxSucursal.SelectedItem.Entidad
                        .entidad_id = .Entidad.id
                    End If
                End With
                Dim persistido As Boolean = False
                ' The transaction is opened before the try block, and both Commit and Rollback go
                ' through gettrn.
                Cls.IniciarTrn()
                Try
                    Cls.PersistirPrestamo()
                    Cls.gettrn.Commit()
                    persistido = True
                Catch ex As Exception
                    Cls.gettrn.Rollback()
                    MessageBox.Show("Ha ocurrido un error." & vbNewLine & ex.Message)
                End Try
                ' The success message and the OK result are reached only after Commit has
                ' succeeded.
                If persistido Then
                    MessageBox.Show("El préstamo se ha guardado con éxito.", "Éxito")
                    DialogResult = DialogResult.OK
                    Me.Close()
                End If
            End If
        End If
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        ' Leaving needs an explicit Yes, since No is the default button.
        If MessageBox.Show("¿Está seguro de que desea cancelar y salir?", "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then Me.Close()
    End Sub
End Class
