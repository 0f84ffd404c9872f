' A form for entering or editing one bank expense (or bank credit) made of lines, each of which is
' either an expense type with a cost centre or a tax. The header and its lines live in Cls, and
' the grid shows a filtered copy in bgsGastos that leaves out lines marked "D". Lines are added or
' edited through the editor controls and btnAgregar, with the modificar flag choosing between the
' two. Rebinding raises ListChanged, which refreshes the totals. btnAceptar validates the form and
' saves everything in one transaction through Cls. Option Compare Text makes every string
' comparison and Like in this file case-insensitive, including the "D" state checks and the
' "GASTOS BANCARIOS" filter.
Option Compare Text

Imports modEntities
Imports modFunciones.FuncUtiles
Imports modEstilos.ClsEstilo

Public Class FrmBancoGastos
    ''' <summary>
    ''' Holds the header being edited, the line currently selected or being edited, the chosen bank
    ''' and account, and the transaction used when saving.
    ''' </summary>
    Private Cls As New ClsBancoGastos
    Private bgsGastos As New BindingSource
    ''' <summary>
    ''' When False, btnAgregar appends a new line; when True, it overwrites the line loaded by
    ''' btnModificar.
    ''' </summary>
    Private modificar As Boolean = False
    ''' <summary>
    ''' Passed to PersistirGastoBancario and used to retitle the form; CargarBancoGasto replaces it
    ''' with the stored value for an existing record.
    ''' </summary>
    Private CreditoBancario As Boolean

    ''' <summary>
    ''' Edit constructor: the row state is set to "U" here, but btnAceptar resets it before saving.
    ''' </summary>
    Sub New(ByVal bancoGasto As modEntities.banco_gasto)
        InitializeComponent()
        Cls.BancoGasto = bancoGasto
        Cls.BancoGasto.EstadoFila = "U"
        Init(Cls.BancoGasto.vEsCredito)
    End Sub

    Sub New(Optional ByVal CreditBancario As Boolean = False)
        InitializeComponent()
        Init(CreditBancario)
    End Sub

    Sub New(ByVal clsVarSes As modEntities.ClsVariablesSesion, ByVal CreditBancario As Boolean)
        InitializeComponent()
        ' Replaces the shared session instance, which AdecuarEstilos and btnAgregar read
        ' afterwards.
        modEntities.ClsVariablesSesion.Instancia = clsVarSes
        Init(CreditBancario)
    End Sub

    Private Sub Init(ByVal CB As Boolean)
        CreditoBancario = CB
        dgvGastoCompraLinea.AutoGenerateColumns = False
        ' Mono raises DataBindingComplete only when the grid's DataSource is set, not on each rebind.
        AddHandler bgsGastos.ListChanged, Sub() CalcularTotales()
    End Sub

    Private Sub FrmBancoGastos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        AdecuarEstilos()

        dtpFecha.Value = modEntities.ClsMain.FechaHoy

        With cbxBanco
            .ValueMember = "id"
            .DisplayMember = "nombre"
            .DataSource = Cls.getBancos
            cbxAjustaAncho(cbxBanco)
        End With

        With cbxBancoCuenta
            .ValueMember = "id"
            .DisplayMember = "v_Descripcion"
            .DataSource = Cls.getCuentasBancarias
            cbxAjustaAncho(cbxBancoCuenta)
        End With

        With cbxCentroCostos
            .ValueMember = "entidad_id"
            .DisplayMember = "nombre"
            ' A placeholder entry for no cost centre; the rest of the code selects value 0 to mean
            ' this entry, and LineaValida rejects 0 for expense lines.
            Dim c As New centro_costo With {.nombre = "(Sin especificar)"}
            Dim lstCen As New List(Of centro_costo)
            lstCen.Add(c)
            lstCen.AddRange(ClsEnumerados.Instancia.lstCentroCostos)
            .DataSource = lstCen
            cbxAjustaAncho(cbxCentroCostos)
        End With

        With cbxTipoGasto
            .DisplayMember = "descripcion"
            .ValueMember = "id"
            ' Like with no wildcards acts as a case-insensitive equality test here, so only types
            ' belonging to bank expenses are listed.
            .DataSource = (From gt As gasto_tipo In ClsEnumerados.Instancia.lst_Gasto_tipo Where gt.pertenece Like "GASTOS BANCARIOS" Order By gt.descripcion).ToList
            cbxAjustaAncho(cbxTipoGasto)
        End With

        With cbxImpuesto
            .DisplayMember = "v_nombre"
            .ValueMember = "id"
            .DataSource = (From i As impuesto In ClsEnumerados.Instancia.lst_impuesto Where i.tipo = "CREDITO").ToList
            cbxAjustaAncho(cbxImpuesto)
        End With

        ' Stored amounts are made positive before the lines are bound, so the grid and the editor
        ' always show absolute values.
        InicializarGasto()
        CargarBancoGasto()
        ' Bound once the lines are in bgsGastos: Mono reads the columns' properties only then.
        dgvGastoCompraLinea.DataSource = bgsGastos

        If CreditoBancario Then
            Me.Text = "Credito Bancario"
        End If

        rbGasto.Checked = True
        ' Called directly because setting rbGasto only raises rbImpuesto.CheckedChanged when
        ' rbImpuesto's state actually changes, and the panels and cost centre still need to be set
        ' up.
        rbImpuesto_CheckedChanged(Nothing, Nothing)

        cbxBanco.Select()
    End Sub
    Private Sub AdecuarEstilos()
        AplicarEstilo(Me, modEntities.ClsVariablesSesion.Instancia)

        AplicarPropiedad(lblTotal, "ForeColor", "ColorResaltado")

        lblTotalPesos.ForeColor = lblTotal.ForeColor

        spcGastoImp.BackColor = spcGastoImp.Parent.BackColor
        pnlMonedaExtranjera.BackColor = pnlMonedaExtranjera.Parent.BackColor
    End Sub
    Private Sub InicializarGasto()
        ' Flips negative amounts, so a line stored as -50 is shown and edited as 50.
        For Each i In Cls.BancoGasto.lstBancoGastoLinea
            If i.importe < 0 Then
                i.importe *= -1
            End If
        Next
    End Sub

    Private Sub CargarBancoGasto()
        With Cls.BancoGasto
            If .id > 0 Then
                cbxBanco.SelectedValue = .Banco_sucursal_cuenta.Banco_sucursal.banco_id
                cbxBancoCuenta.SelectedValue = .banco_sucursal_cuenta_id
                dtpFecha.Value = .fechahora
                CreditoBancario = .vEsCredito
            End If
            ' FindAll builds a new list without lines marked "D", so deleted lines stay in the
            ' header's list for saving but are hidden from the grid.
            bgsGastos.DataSource = Cls.BancoGasto.lstBancoGastoLinea.FindAll(Function(x)
                                                                                 Return x.EstadoFila <> "D"
                                                                             End Function)
            bgsGastos.ResetBindings(False)
        End With
    End Sub

    ''' <summary>
    ''' Every check runs, so all invalid fields are marked at once rather than only the first one. A
    ''' negative amount passes; only non-numeric text and zero fail.
    ''' </summary>
    Private Function LineaValida() As Boolean
        Dim res As Boolean = True
        ErrorProvider1.Dispose()

        If rbGasto.Checked And cbxTipoGasto.SelectedItem Is Nothing Then
            ErrorProvider1.SetError(cbxTipoGasto, "Indique el gasto")
            res = False
        End If

        If rbImpuesto.Checked And cbxImpuesto.SelectedItem Is Nothing Then
            ErrorProvider1.SetError(cbxImpuesto, "Indique el impuesto")
            res = False
        End If

        ' Only expense lines need a cost centre; tax lines force it to 0 in
        ' rbImpuesto_CheckedChanged.
        If rbGasto.Checked And cbxCentroCostos.SelectedValue = 0 Then
            ErrorProvider1.SetError(cbxCentroCostos, "Indique el centro de costos")
            res = False
        End If

        ' OrElse stops CDbl from running on text that is not numeric.
        If Not IsNumeric(txtImporte.Text) OrElse
            CDbl(txtImporte.Text) = 0 Then
            ErrorProvider1.SetError(txtImporte, "Indique el importe")
            res = False
        End If
        Return res
    End Function

    Private Sub btnAgregar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAgregar.Click
        If LineaValida() Then
            If Not modificar Then
                ' In add mode the property is cleared, its value is appended to the header's list,
                ' and the block below fills that same object. In edit mode it holds the row picked
                ' in SelectionChanged.
                Cls.BancoGastoLinea = Nothing
                Cls.BancoGasto.lstBancoGastoLinea.Add(Cls.BancoGastoLinea)
            End If

            With Cls.BancoGastoLinea
                ' A line keeps exactly one of tax or expense type: the ids and objects of the
                ' other kind are always reset to 0 and Nothing.
                If rbImpuesto.Checked Then
                    .impuesto_id = CInt(cbxImpuesto.SelectedValue)
                    .Impuesto = CType(cbxImpuesto.SelectedItem, impuesto)
                    .gasto_tipo_id = 0
                    .Gasto_tipo = Nothing
                Else
                    .gasto_tipo_id = CInt(cbxTipoGasto.SelectedValue)
                    .Gasto_tipo = CType(cbxTipoGasto.SelectedItem, gasto_tipo)
                    .impuesto_id = 0
                    .Impuesto = Nothing
                End If

                .Sucursal = modEntities.ClsVariablesSesion.Instancia.Sucursal
                .sucursal_id = modEntities.ClsVariablesSesion.Instancia.Sucursal.id

                .centro_costo_id = CInt(cbxCentroCostos.SelectedValue)
                .CentroCosto = Nothing

                .importe = CDec(txtImporte.Text)

                ' Without the foreign-currency panel the rate is 1 and the local amount equals the
                ' amount, e.g. an amount of 100 stores rate 1 and local amount 100.
                If pnlMonedaExtranjera.Visible Then
                    .vCotizacionAdic = CDec(txtCotizacion.Text)
                    .vImportePesosAdic = CDec(txtImportePesos.Text)
                Else
                    .vCotizacionAdic = 1
                    .vImportePesosAdic = CDec(txtImporte.Text)
                End If
            End With

            ' Reuses the cancel logic to leave edit mode, clear the editor and rebind, and the
            ' rebind refreshes the totals.
            btnCancelarLinea_Click(Nothing, Nothing)

        End If

    End Sub
    Private Sub btnCancelarLinea_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelarLinea.Click
        modificar = False
        ' The grid is disabled while editing (see btnModificar) so that the selected line cannot
        ' change before it is confirmed.
        dgvGastoCompraLinea.Enabled = True
        btnAgregar.Image = My.Resources.Resources.add
        ToolTip1.SetToolTip(btnAgregar, "Agregar línea")

        rbGasto.Select()
        txtImporte.Text = ""

        bgsGastos.DataSource = Cls.BancoGasto.lstBancoGastoLinea.FindAll(Function(x)
                                                                             Return x.EstadoFila <> "D"
                                                                         End Function)
        bgsGastos.ResetBindings(False)
    End Sub
    Private Sub dgvGastoCompraLinea_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvGastoCompraLinea.SelectionChanged
        If dgvGastoCompraLinea.CurrentRow IsNot Nothing Then
            ' Keeps Cls.BancoGastoLinea pointing at the grid's current line, which btnModificar
            ' then loads into the editor.
            Cls.BancoGastoLinea = dgvGastoCompraLinea.CurrentRow.DataBoundItem
        Else
            Cls.BancoGastoLinea = Nothing
        End If
    End Sub

    Private Sub cbxBanco_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxBanco.SelectedIndexChanged
        ' The chosen bank is stored before the account list is loaded again.
        Cls.Banco = CType(cbxBanco.SelectedItem, banco)
        If cbxBanco.SelectedItem IsNot Nothing Then
            cbxBancoCuenta.DataSource = Cls.getCuentasBancarias
        Else
            cbxBancoCuenta.DataSource = Nothing
        End If
    End Sub

    Private Sub HabilitarOperar(ByVal valor As Boolean)
        gbxConceptos.Enabled = valor
        btnAceptar.Enabled = valor
        btnModificar.Enabled = valor
    End Sub

    Private Sub cbxBancoCuenta_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxBancoCuenta.SelectedIndexChanged
        If cbxBancoCuenta.SelectedItem Is Nothing Then
            Exit Sub
        End If

        Dim tieneOtraMoneda As Boolean

        ' Cls.Banco_SucursalCuenta still holds the previously accepted account. Switching to an
        ' account in another currency while lines exist is refused, and saving and editing stay
        ' disabled until an account in the same currency is chosen.
        With Cls.Banco_SucursalCuenta
            If .id > 0 AndAlso .id <> cbxBancoCuenta.SelectedItem.id Then
                If dgvGastoCompraLinea.Rows.Count > 0 Then
                    If .Cuenta.moneda_id <> CType(cbxBancoCuenta.SelectedItem, banco_sucursal_cuenta).Cuenta.moneda_id Then
                        MessageBox.Show(String.Format("Ya existen líneas cargadas en la moneda {0}. No puede cambiar a una cuenta de otra moneda. Quite las líneas, o seleccione una cuenta de igual moneda.", .Cuenta.Moneda.nombre),
                                        "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        HabilitarOperar(False)
                        ' Leaves without updating Cls.Banco_SucursalCuenta, so the earlier account
                        ' remains the one new selections are compared against.
                        Exit Sub
                    End If
                End If
            End If
        End With

        HabilitarOperar(True)

        Cls.Banco_SucursalCuenta = CType(cbxBancoCuenta.SelectedItem, banco_sucursal_cuenta)

        lblImporte.Text = String.Format("Importe: {0}", Cls.Banco_SucursalCuenta.Cuenta.Moneda.v_Base_o_Moneda.simbolo)
        lblTitTotal.Text = String.Format("Total: {0}", Cls.Banco_SucursalCuenta.Cuenta.Moneda.v_Base_o_Moneda.simbolo)
        ' Moves the total value so it sits right after its caption, whose text length depends on
        ' the currency symbol.
        lblTotal.Left = lblTitTotal.Right + lblTotal.Margin.Left

        ' Any moneda_id other than 1 counts as another currency and shows the exchange-rate and
        ' local-amount fields, both in the editor and in the grid.
        tieneOtraMoneda = Cls.Banco_SucursalCuenta.Cuenta.moneda_id <> 1
        pnlMonedaExtranjera.Visible = tieneOtraMoneda
        colCotizacion.Visible = tieneOtraMoneda
        colImportePesos.Visible = tieneOtraMoneda
        lblTitTotalPesos.Visible = tieneOtraMoneda
        lblTotalPesos.Visible = tieneOtraMoneda

        ' The text is set by code while txtCotizacion is not the active control, so
        ' txtCotizacion_TextChanged does not recompute the local amount here.
        txtCotizacion.Text = Cls.Banco_SucursalCuenta.Cuenta.Moneda.cotizacion
    End Sub

    Private Sub rbImpuesto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbImpuesto.CheckedChanged
        spcGastoImp.Panel1Collapsed = Not rbGasto.Checked
        spcGastoImp.Panel2Collapsed = rbGasto.Checked
        ' Tax lines carry no cost centre, so the combo is set to the 0 entry and locked.
        If rbImpuesto.Checked Then
            cbxCentroCostos.SelectedValue = 0
            cbxCentroCostos.Enabled = False
        Else
            cbxCentroCostos.Enabled = True
        End If
        ' When switching back to expense, this applies the selected type's fixed cost centre
        ' again, if it has one.
        cbxTipoGasto_SelectedIndexChanged(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Shared by the three amount boxes: Enter adds or confirms the line, and every other key goes
    ''' through contDecimalSigno first.
    ''' </summary>
    Private Sub txtImporte_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtImporte.KeyPress, txtImportePesos.KeyPress, txtCotizacion.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            btnAgregar_Click(Nothing, Nothing)
        Else
            e.KeyChar = contDecimalSigno(sender, e.KeyChar, True, False, 2)
        End If
    End Sub

    Private Sub cbxTipoGasto_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxTipoGasto.SelectedIndexChanged
        If rbGasto.Checked Then
            If cbxTipoGasto.SelectedItem IsNot Nothing Then
                With CType(cbxTipoGasto.SelectedItem, gasto_tipo)
                    ' An expense type with its own cost centre locks the combo to that centre. A
                    ' type without one unlocks the combo only if it was locked, resetting it to 0,
                    ' so a centre the user already chose is kept.
                    If .centro_costo_id > 0 Then
                        cbxCentroCostos.SelectedValue = .centro_costo_id
                        cbxCentroCostos.Enabled = False
                    ElseIf Not cbxCentroCostos.Enabled Then
                        cbxCentroCostos.SelectedValue = 0
                        cbxCentroCostos.Enabled = True
                    End If
                End With
            End If
        End If
    End Sub

    Private Function CalcularTotales() As Decimal
        Dim res As Decimal

        ' Rounds half away from zero to two decimals, so 10.125 is shown as 10.13.
        res = Math.Round(Cls.BancoGasto.v_total, 2, MidpointRounding.AwayFromZero)
        lblTotal.Text = res
        lblTotalPesos.Text = Math.Round(Cls.BancoGasto.v_totalPesos, 2, MidpointRounding.AwayFromZero)

        Return res

    End Function
    Private Sub btnModificar_Click(sender As System.Object, e As System.EventArgs) Handles btnModificar.Click
        If dgvGastoCompraLinea.CurrentRow IsNot Nothing Then
            modificar = True
            dgvGastoCompraLinea.Enabled = False
            btnAgregar.Image = My.Resources.Resources.predeterminado
            ToolTip1.SetToolTip(btnAgregar, "Confirmar cambios")

            ' The expense or tax is chosen before the cost centre, because the radio and
            ' type-combo handlers may reset the centre; setting it afterwards keeps the line's own
            ' value.
            With Cls.BancoGastoLinea
                If .impuesto_id > 0 Then
                    rbImpuesto.Checked = True
                    cbxImpuesto.SelectedValue = .impuesto_id
                Else
                    rbGasto.Checked = True
                    cbxTipoGasto.SelectedValue = .gasto_tipo_id
                End If

                cbxCentroCostos.SelectedValue = .centro_costo_id

                ' Setting the amount raises txtImporte_TextChanged, which works from whatever rate
                ' is still in the box, so the stored rate and local amount are written afterwards
                ' to replace that result.
                txtImporte.Text = .importe
                txtCotizacion.Text = .vCotizacionAdic
                txtImportePesos.Text = .vImportePesosAdic
            End With
        End If
    End Sub
    Private Sub btnQuitar_Click(sender As System.Object, e As System.EventArgs) Handles btnQuitar.Click
        ' Lines already saved (id greater than 0) are only marked "D" so the save can delete them.
        ' Lines that were never saved are simply dropped from the list.
        For Each dgvr As DataGridViewRow In dgvGastoCompraLinea.SelectedRows
            Cls.BancoGastoLinea = dgvr.DataBoundItem
            If Cls.BancoGastoLinea.id > 0 Then
                Cls.BancoGastoLinea.EstadoFila = "D"
            Else
                Cls.BancoGasto.lstBancoGastoLinea.Remove(Cls.BancoGastoLinea)
            End If
        Next
        bgsGastos.DataSource = Cls.BancoGasto.lstBancoGastoLinea.FindAll(Function(x)
                                                                             Return x.EstadoFila <> "D"
                                                                         End Function)
        bgsGastos.ResetBindings(False)
    End Sub

    Private Sub lklQuitarTodas_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lklQuitarTodas.LinkClicked
        ' Selects every row so that btnQuitar treats all lines the same way.
        For Each dgvr As DataGridViewRow In dgvGastoCompraLinea.Rows
            dgvr.Selected = True
        Next
        btnQuitar_Click(Nothing, Nothing)
    End Sub

    Private Sub dgvGastoCompraLinea_DataBindingComplete(sender As System.Object, e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvGastoCompraLinea.DataBindingComplete
        ' Also refreshes the totals when the grid finishes binding, alongside the ListChanged
        ' handler added in Init.
        CalcularTotales()
    End Sub
    Private Sub tmrBuscar_Tick(sender As System.Object, e As System.EventArgs) Handles tmrBuscar.Tick
        ' Closes the expense-type search panel and returns focus to the combo. Because the search
        ' box is cleared to blank text, txtTipoGasto_TextChanged does nothing and the combo keeps
        ' its last filtered list.
        If pnlNroOrden.Visible Then
            pnlNroOrden.Visible = False
            tmrBuscar.Stop()
            txtTipoGasto.Text = ""
            cbxTipoGasto.Select()

        End If
    End Sub
    Private Sub txtTipoGasto_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtTipoGasto.TextChanged
        If txtTipoGasto.Text.Trim <> "" Then
            ' A case-insensitive substring match on the description, limited to bank-expense
            ' types. When nothing matches, the combo gets an empty list, so LineaValida will ask
            ' for an expense type.
            Dim tiposCoincidentes = From gt As gasto_tipo In ClsEnumerados.Instancia.lst_Gasto_tipo Where gt.descripcion.ToLower.Contains(txtTipoGasto.Text.ToLower) And gt.pertenece Like "GASTOS BANCARIOS" Order By gt.descripcion

            If tiposCoincidentes.Count > 0 Then
                If tiposCoincidentes IsNot Nothing Then
                    cbxTipoGasto.DataSource = tiposCoincidentes.ToList
                End If
            Else
                cbxTipoGasto.DataSource = New List(Of gasto_tipo)
            End If
        End If
    End Sub

    Private Sub dgvGastoCompraLinea_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles dgvGastoCompraLinea.Validating
        ' A new record needs at least one line. An existing record may be left with none, which
        ' btnAceptar treats as deleting it.
        If dgvGastoCompraLinea.Rows.Count = 0 And Cls.BancoGasto.id = 0 Then
            ErrorProvider1.SetError(sender, "Cargue al menos una línea")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(sender, Nothing)
        End If
    End Sub

    Private Sub cmtGastoLinea_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles cmtGastoLinea.Opening
        ' Stops the line context menu from opening when no row is current.
        If dgvGastoCompraLinea.CurrentRow Is Nothing Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txtImporte_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtImporte.TextChanged
        ' The rate wins: when a non-zero rate exists, the local amount is recomputed from it.
        ' Otherwise a non-zero local amount is used to derive the rate.
        If IsNumeric(txtCotizacion.Text) AndAlso txtCotizacion.Text <> 0 Then
            CalcularImportePesos()
        ElseIf IsNumeric(txtImportePesos.Text) AndAlso txtImportePesos.Text <> 0 Then
            CalcularCotizacion()
        End If
    End Sub

    Private Sub txtCotizacion_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtCotizacion.TextChanged
        If txtCotizacion.Visible Then
            ' Only recomputes while the user is typing in this box, so values written by code into
            ' the two linked boxes do not set off each other's handlers.
            If Me.ActiveControl Is txtCotizacion Then
                CalcularImportePesos()
            End If
        End If
    End Sub

    Private Sub CalcularImportePesos()
        If IsNumeric(txtImporte.Text) AndAlso IsNumeric(txtCotizacion.Text) Then
            ' The result is rounded to four decimals. If either input is not numeric, the local
            ' amount falls back to 0.
            txtImportePesos.Text = Math.Round(modEntities.moneda.Cotizar(CDec(txtImporte.Text), CDec(txtCotizacion.Text)), 4, MidpointRounding.AwayFromZero)
        Else
            txtImportePesos.Text = 0
        End If
    End Sub

    Private Sub txtImportePesos_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtImportePesos.TextChanged
        If txtImportePesos.Visible Then
            ' Same guard as the rate box: only recomputes while the user is editing the local
            ' amount.
            If Me.ActiveControl Is txtImportePesos Then
                CalcularCotizacion()
            End If
        End If
    End Sub

    Private Sub CalcularCotizacion()
        If IsNumeric(txtImporte.Text) AndAlso IsNumeric(txtImportePesos.Text) AndAlso txtImporte.Text <> 0 Then
            ' The rate is local amount divided by amount, e.g. 1500 / 100 gives 15.0000. A zero
            ' amount is guarded against and yields a rate of 0.
            txtCotizacion.Text = Math.Round(txtImportePesos.Text / txtImporte.Text, 4, MidpointRounding.AwayFromZero)
        Else
            txtCotizacion.Text = 0
        End If
    End Sub

    Private Sub btnAceptar_Click(sender As System.Object, e As System.EventArgs) Handles btnAceptar.Click
        ' ValidateChildren runs the grid's Validating handler, so a new record with no lines never
        ' gets past this point.
        If ValidateChildren() Then
            Dim msg As String = "¿Está seguro de que desea guardar los datos?"
            Dim res As Boolean

            Cls.BancoGasto.EstadoFila = Nothing

            ' An existing record whose lines were all removed is marked "D", so the save deletes
            ' the whole operation instead of updating it.
            If Cls.BancoGasto.id > 0 And bgsGastos.Count = 0 Then
                msg = "Ha quitado todas las líneas. ¿Está seguro de que desea eliminar la operación?"
                Cls.BancoGasto.EstadoFila = "D"
            End If

            If MessageBox.Show(msg, "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then

                With Cls.BancoGasto
                    .fechahora = dtpFecha.Value
                    .banco_sucursal_cuenta_id = Cls.Banco_SucursalCuenta.id

                    ' The save runs in one transaction: any exception rolls it back, shows the
                    ' message and leaves the form open so the data can be corrected.
                    Cls.IniciarTrn()
                    Try
                        Cls.PersistirGastoBancario(CreditoBancario)

                        Cls.gettrn.Commit()
                        res = True
                    Catch ex As Exception
                        Cls.gettrn.Rollback()
                        MessageBox.Show("Ha ocurrido un error." + vbCrLf + ex.Message)
                    End Try

                    If res Then
                        ' The success message depends on whether the operation was deleted or
                        ' saved.
                        If .EstadoFila = "D" Then
                            MessageBox.Show(My.Resources.Resources.EXITO_BAJA, My.Resources.Resources.ATENCION, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            MessageBox.Show(My.Resources.Resources.EXITO_ALTA, My.Resources.Resources.ATENCION, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        Me.Close()
                    End If
                End With
            End If
        End If

    End Sub
    Private Sub btnCancelar_Click(sender As System.Object, e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub


#Region "Reposición de controles"
    Private Sub FrmBancoGastos_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        ReposicionarLabelTotal()
    End Sub

    Private Sub ReposicionarLabelTotal()
        ' Anchors both total labels 25 pixels above the bottom of the client area, with the value
        ' placed just right of the caption that starts at x 10. This runs on Shown, after the form
        ' has taken its final size.
        lblTitTotal.Location = New Point(10, Me.ClientSize.Height - lblTitTotal.Height - 25)
        lblTotal.Location = New Point(lblTitTotal.Width + 10, Me.ClientSize.Height - lblTotal.Height - 25)
    End Sub

#End Region

End Class
