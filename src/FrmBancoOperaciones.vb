Imports modEntidad.ClsEntidad
Imports modFunciones.ClsFunciones

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmBancoOperaciones
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Like the other three bank-account combos, it gets its own copy of Cls.lstBancoCuentaSaldo in
    ''' Load, so choosing a destination never moves the origin selection.
    ''' </summary>
    Friend WithEvents cbxTranBancoCuentaDestino As ComboBox
    Friend WithEvents lblTranBancoCuentaDestino As Label
    Friend WithEvents pnlTranOrigen As Panel
    Friend WithEvents txtTranImporte As TextBox
    Friend WithEvents lblTranSaldoBancoCuentaOrigen As Label
    Friend WithEvents cbxTranBancoCuentaOrigen As ComboBox
    ''' <summary>
    ''' Overdraft tick for transfers: any change to the amount unticks it, and ticking it runs
    ''' AutorizarDescubierto against the origin account's current agreement.
    ''' </summary>
    Friend WithEvents chkTranDescubierto As CheckBox
    Friend WithEvents lblTranBancoCuentaOrigen As Label
    Friend WithEvents lblCobOrigen As Label
    Friend WithEvents lblCobDestino As Label
    Friend WithEvents pnlCobDestino As Panel
    ''' <summary>
    ''' Cash account that receives the collected cheques; Load fills it only with the accounts for
    ''' the currency loaded by id 1.
    ''' </summary>
    Friend WithEvents cbxCobCuentaDestino As ComboBox
    ''' <summary>
    ''' This field is a Label despite its prefix, so it has only Label members and no ComboBox items
    ''' or selection.
    ''' </summary>
    Friend WithEvents cbx As Label
    Friend WithEvents pnlCobOrigen As Panel
    ''' <summary>
    ''' Bound to bgsCheques like dgvDepCheques and dgvExtCheques, so all three grids show the one
    ''' cheque list of Cls.BancoOperacion.
    ''' </summary>
    Friend WithEvents dgvCobCheques As DataGridView
    Friend WithEvents lblCobChequesOrigen As Label
    Friend WithEvents btnCobBuscarCheques As Button
    ''' <summary>
    ''' All three banknote links share one click handler and one Validating handler; the account
    ''' whose notes are counted comes from the current tab, not from the link that raised the event.
    ''' </summary>
    Friend WithEvents lklExtBilletes As LinkLabel
    Friend WithEvents lklCobBilletes As LinkLabel
    Friend WithEvents btnExtCargarCheque As Button
    Friend WithEvents ToolTip1 As ToolTip
    ''' <summary>
    ''' Every Validating handler sets or clears its own icon here, so a message stays until that
    ''' control validates again or a tab change clears them all.
    ''' </summary>
    Friend WithEvents ErrorProvider1 As ErrorProvider
    ''' <summary>
    ''' Context menu shared by the cheque grids and dgvTransfARendir; btnQuitarCheque_Click tells
    ''' them apart through SourceControl.
    ''' </summary>
    Friend WithEvents cmsCheques As ContextMenuStrip
    Friend WithEvents btnQuitarCheque As ToolStripMenuItem
    Friend WithEvents detalleDataGridView As DataGridViewTextBoxColumn
    Friend WithEvents comprobanteDataGridView As DataGridViewTextBoxColumn
    Friend WithEvents colDepMonedaSimbolo As DataGridViewTextBoxColumn
    Friend WithEvents importeDataGridView As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents colExtMoneda As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents colCobMonedaSimbolo As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Deposit cheque-number box: Enter searches the cheques in cartera, and its keystrokes go
    ''' through the digit filter with no decimals.
    ''' </summary>
    Friend WithEvents txtBuscarCheques As TextBox
    ''' <summary>
    ''' Collection cheque-number box; it shares the Enter search handler with txtBuscarCheques.
    ''' </summary>
    Friend WithEvents txtCobBuscarCheques As TextBox
    Friend WithEvents chkCobroMantenerColor As CheckBox
    ''' <summary>
    ''' The three balance buttons open the same report and are enabled only when autVerSaldosBanco
    ''' is True.
    ''' </summary>
    Friend WithEvents btnVerSaldosCtaCteBanco As Button
    Friend WithEvents btnVerSaldosCtaCteExt As Button
    Friend WithEvents btnVerSaldosCtaCteTrans As Button
    ''' <summary>
    ''' This tab holds the transfers still to be settled, alongside the deposit, withdrawal,
    ''' transfer and collection tabs declared above.
    ''' </summary>
    Friend WithEvents tbpTransfARendir As TabPage
    Friend WithEvents Panel1 As Panel
    Friend WithEvents txtBuscarTransfARendir As TextBox
    Friend WithEvents btnBuscarTransfARendir As Button
    ''' <summary>
    ''' Lists the pago_cuenta picked for the settlement, through bgsTransfARendir over
    ''' lstTransfARendir.
    ''' </summary>
    Friend WithEvents dgvTransfARendir As DataGridView
    Friend WithEvents Label3 As Label
    ''' <summary>
    ''' These columns show the transfers; their sum, through vImporte, is the amount of the
    ''' operation on this tab.
    ''' </summary>
    Friend WithEvents colNroReferencia As DataGridViewTextBoxColumn
    Friend WithEvents colImporte As DataGridViewTextBoxColumn
    Friend WithEvents colCuentaDestino As DataGridViewTextBoxColumn

    ''' <summary>
    ''' Cls is not WithEvents and is not created in this declaration, so it is Nothing until
    ''' assigned, and its events cannot be bound with Handles.
    ''' </summary>
    Private Cls As ClsBancoOperacion
    ''' <summary>
    ''' These BindingSources are not declared WithEvents, so no Handles clause can bind to them; any
    ''' of their events must be wired with AddHandler. Both stay Nothing until created, so grid
    ''' bindings must wait until that happens.
    ''' </summary>
    Private bgsCheques, bgsTransfARendir As BindingSource
    ''' <summary>
    ''' A Boolean field starts as False, so anything gated on autVerSaldosBanco stays off until it
    ''' is explicitly set to True.
    ''' </summary>
    Private autVerSaldosBanco As Boolean

    ' ---- Code-behind: the tabbed version of FrmBancoOperacion (same rules, one tab per type). ----

    ''' <summary>The transfers to render picked on the last tab (pago_cuenta).</summary>
    Private lstTransfARendir As New List(Of modEntities.pago_cuenta)

    ''' <summary>
    ''' The Tag of the selected page is the operation kind, and every Select Case here compares it
    ''' with "DEPOSITO", "EXTRACCION", "TRANSFERENCIA", "COBRO" or "TRANSFERENCIA A RENDIR"; a page
    ''' with any other Tag falls to the Case Else branches. Callers need a selected tab, which
    ''' tbcOperaciones_Validating checks before it calls this.
    ''' </summary>
    Private Function Tipo() As String
        Return CStr(tbcOperaciones.SelectedTab.Tag)
    End Function

    ''' <summary>
    ''' Reference check on the current page; the validators and currency setters use it so that
    ''' controls on hidden tabs neither block ValidateChildren nor overwrite the shared MonedaOrigen
    ''' and MonedaDestino.
    ''' </summary>
    Private Function EnTab(tbp As TabPage) As Boolean
        Return tbcOperaciones.SelectedTab Is tbp
    End Function

    ''' <summary>
    ''' Empty or non-numeric text counts as 0, which the validators then reject with "Indique el
    ''' importe"; numeric text is converted with the current culture.
    ''' </summary>
    Private Function Importe(txt As TextBox) As Decimal
        Return If(IsNumeric(txt.Text), CDec(txt.Text), 0D)
    End Function

    ''' <summary>
    ''' The order of steps matters: member names are set before each DataSource, the lists go into
    ''' the BindingSources before the grids bind, and the radio, date and tab handlers are called by
    ''' hand because their events do not fire for the values the controls already hold.
    ''' </summary>
    Private Sub FrmBancoOperaciones_Load(sender As Object, e As EventArgs) Handles Me.Load
        modEstilos.ClsEstilo.AplicarEstilo(Me, modEntities.ClsVariablesSesion.Instancia)
        For Each dgv In {dgvDepCheques, dgvExtCheques, dgvCobCheques, dgvTransfARendir}
            dgv.AutoGenerateColumns = False
        Next
        ' Balances show only to users who may see them.
        Dim miembroBanco = If(autVerSaldosBanco, "v_bancoSaldo", "v_Descripcion")
        For Each cbxBanco As ComboBox In {cbxDepBancoCuentaDestino, cbxExtBancoCuentaOrigen, cbxTranBancoCuentaOrigen, cbxTranBancoCuentaDestino}
            cbxBanco.ValueMember = "id"
            cbxBanco.DisplayMember = miembroBanco
            ' Each combo gets its own list so that their selections do not move together.
            cbxBanco.DataSource = Cls.lstBancoCuentaSaldo.ToList
        Next
        With cbxDepCuentaOrigen
            .ValueMember = "id"
            .DisplayMember = If(autVerSaldosBanco, "v_cuentaSaldo", "v_Descripcion")
            ' The deposit cash combo binds to the list itself and not a copy, because no other
            ' combo on the form uses lstEfectivoSaldo.
            .DataSource = Cls.lstEfectivoSaldo
        End With
        With cbxCobCuentaDestino
            .ValueMember = "id"
            .DisplayMember = "descripcion"
            ' Only cash accounts for the currency loaded by id 1 through the open connection are
            ' offered for collections.
            .DataSource = Cls.CuentasEfectivo(modEntities.moneda.FillById(1, Cls.getConn))
        End With
        With cbxUsuRealiza
            .ValueMember = "id"
            .DisplayMember = "AyN"
            .DataSource = modEntities.ClsEnumerados.Instancia.lst_UsuariosSucursalActivos
            ' The logged-in user is preselected; cbxUsuRealiza_Validating then only checks that
            ' some user is chosen.
            .SelectedValue = modEntities.ClsVariablesSesion.Instancia.Usuario.id
        End With
        For Each lbl In {lblDepSaldoCtaOrigen, lblDepSaldoCtaBancDestino, lblExtSaldoBancoCuentaOrigen, lblTranSaldoBancoCuentaOrigen, lblTranSaldoBancoCuentaDestino}
            lbl.Visible = autVerSaldosBanco
        Next
        btnVerSaldosCtaCteBanco.Enabled = autVerSaldosBanco
        btnVerSaldosCtaCteExt.Enabled = autVerSaldosBanco
        btnVerSaldosCtaCteTrans.Enabled = autVerSaldosBanco
        ' The picker starts at the session clock and cannot go later than it, so an operation can
        ' be back-dated but not dated in the future.
        dtpFechaHora.Value = modEntities.ClsMain.FechaHora
        dtpFechaHora.MaxDate = modEntities.ClsMain.FechaHora
        ' Puts dtpTranFechaDiferida in step with its checkbox once, because CheckedChanged only
        ' fires on a later change.
        chkTranFechaDiferida_CheckedChanged(Nothing, Nothing)
        ' The sources get their lists before the grids bind, so that the columns find their properties.
        bgsCheques.DataSource = Cls.BancoOperacion.lst_BancoOperacionCheque
        bgsTransfARendir.DataSource = lstTransfARendir
        ' All three cheque grids share bgsCheques, so they show one list; the tab change handler
        ' clears it, so only the current tab's grid is ever filled.
        dgvDepCheques.DataSource = bgsCheques
        dgvExtCheques.DataSource = bgsCheques
        dgvCobCheques.DataSource = bgsCheques
        dgvTransfARendir.DataSource = bgsTransfARendir
        ' Setting an option that is already checked raises no event, so both handlers are then
        ' called by hand to apply their enable states and clear leftover cheques.
        rbtDepEfectivo.Checked = True
        rbtExtBancoCuentaOrigen.Checked = True
        rbtDepEfectivo_CheckedChanged(Nothing, Nothing)
        rbtExtBancoCuentaOrigen_CheckedChanged(Nothing, Nothing)
        ' Each amount starts as "0", which Importe reads as zero, so the previews show the
        ' unchanged balances.
        For Each txt In {txtDepImporte, txtExtImporte, txtTranImporte}
            txt.Text = "0"
        Next
        ' SelectedIndexChanged does not fire for the page that is selected when the form opens, so
        ' calling it here sets the operation kind and the currencies for that page.
        tbcOperaciones_SelectedIndexChanged(Nothing, Nothing)
        txtNroReferencia.Select()
    End Sub

    ''' <summary>Leaving a tab that holds cheques or transfers drops them: the user confirms.</summary>
    Private Sub tbcOperaciones_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles tbcOperaciones.Selecting
        ' Selecting runs before the page changes. Answering No cancels it and keeps the loaded
        ' cheques and transfers; answering Yes lets SelectedIndexChanged discard them. No is the
        ' default button.
        If Cls.BancoOperacion.lst_BancoOperacionCheque.Count > 0 OrElse lstTransfARendir.Count > 0 Then
            If MessageBox.Show("Se quitarán los cheques y transferencias cargados. ¿Desea continuar?", "Cambiar operación",
                               MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets the state shared by all tabs (kind, cheque list, banknotes, transfers, error icons),
    ''' then replays the new tab's account handlers. Those write MonedaOrigen and MonedaDestino only
    ''' when their tab is current, so only the new tab's accounts set the currencies. "TRANSFERENCIA
    ''' A RENDIR" replays nothing.
    ''' </summary>
    Private Sub tbcOperaciones_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tbcOperaciones.SelectedIndexChanged
        With Cls.BancoOperacion
            .tipo = Tipo()
            .lst_BancoOperacionCheque.Clear()
            .v_lst_Billete = New List(Of modEntities.billete)
        End With
        lstTransfARendir.Clear()
        ' ResetBindings(False) tells the grids that the items changed but the columns did not, so
        ' the cleared lists are redrawn.
        bgsCheques.ResetBindings(False)
        bgsTransfARendir.ResetBindings(False)
        ErrorProvider1.Clear()
        Select Case Tipo()
            Case "DEPOSITO"
                cbxDepCuentaOrigen_SelectedIndexChanged(Nothing, Nothing)
                cbxDepBancoCuentaDestino_SelectedIndexChanged(Nothing, Nothing)
            Case "EXTRACCION"
                cbxExtBancoCuentaOrigen_SelectedIndexChanged(Nothing, Nothing)
            Case "TRANSFERENCIA"
                cbxTranBancoCuentaOrigen_SelectedIndexChanged(Nothing, Nothing)
            Case "COBRO"
                cbxCobCuentaDestino_SelectedIndexChanged(Nothing, Nothing)
        End Select
        MostrarTotal()
    End Sub

    ''' <summary>
    ''' Runs inside ValidateChildren, and stops the save when the selected page has no Tag.
    ''' </summary>
    Private Sub tbcOperaciones_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles tbcOperaciones.Validating
        If tbcOperaciones.SelectedTab Is Nothing OrElse String.IsNullOrEmpty(Tipo()) Then
            ErrorProvider1.SetError(tbcOperaciones, "Indique la operación")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(tbcOperaciones, Nothing)
        End If
    End Sub

    ''' <summary>The amount of the operation on the current tab.</summary>
    Private Function ImporteOperacion() As Decimal
        ' Deposit, extraction and transfer read their amount boxes; a collection adds up its
        ' cheques, e.g. 1500.00 + 250.50 = 1750.50; any other Tag adds up the vImporte of the
        ' picked transfers.
        Select Case Tipo()
            Case "DEPOSITO" : Return Importe(txtDepImporte)
            Case "EXTRACCION" : Return Importe(txtExtImporte)
            Case "TRANSFERENCIA" : Return Importe(txtTranImporte)
            Case "COBRO" : Return Cls.BancoOperacion.lst_BancoOperacionCheque.Sum(Function(x) x.Cheque.importe)
            Case Else : Return lstTransfARendir.Sum(Function(x) x.vImporte)
        End Select
    End Function

    Private Sub MostrarTotal()
        ' Shown with two decimals and the current culture's group separator, e.g. 1750.5 as
        ' "1,750.50" in an English culture.
        lblImporteTotal.Text = "Total: " & ImporteOperacion().ToString("N2")
    End Sub

    ''' <summary>The payment method of a cash account (index 0 of the combos is a placeholder).</summary>
    Private Function FormaPagoEfectivo(cuenta_id As Integer) As modEntities.forma_pago
        ' Returns the first forma_pago of kind "EFECTIVO" tied to that account, or Nothing when
        ' none is tied to it.
        Return modEntities.ClsEnumerados.Instancia.Formas_Pago.Find(Function(x) x.cuenta_id = cuenta_id AndAlso x.tipo = "EFECTIVO")
    End Function

    ''' <summary>Banknotes are asked for foreign-currency cash.</summary>
    Private Function EsEfectivoExtranjero(cuenta_id As Integer) As Boolean
        Dim fp = FormaPagoEfectivo(cuenta_id)
        ' An account with no cash forma_pago counts as local, so no banknotes are asked for it;
        ' only a moneda_id other than 1 turns the banknote link on.
        Return fp IsNot Nothing AndAlso fp.moneda_id <> 1
    End Function

    ''' <summary>The cash account of the current tab whose banknotes are counted, or 0.</summary>
    Private Function CuentaBilletes() As Integer
        Select Case Tipo()
            ' A deposit counts banknotes only in cash mode, from the source cash account (read
            ' late-bound); extraction and collection use their destination cash account; transfers
            ' of either kind return 0, so no banknotes apply to them.
            Case "DEPOSITO" : Return If(rbtDepEfectivo.Checked AndAlso cbxDepCuentaOrigen.SelectedItem IsNot Nothing, CInt(cbxDepCuentaOrigen.SelectedItem.id), 0)
            Case "EXTRACCION" : Return If(cbxExtCuentaDestino.SelectedItem IsNot Nothing, CType(cbxExtCuentaDestino.SelectedItem, modEntities.cuenta).id, 0)
            Case "COBRO" : Return If(cbxCobCuentaDestino.SelectedItem IsNot Nothing, CType(cbxCobCuentaDestino.SelectedItem, modEntities.cuenta).id, 0)
        End Select
        Return 0
    End Function

    Private Sub CargarBilletes()
        ' For 0, or an account without a cash forma_pago, the dialog never opens.
        Dim fp = FormaPagoEfectivo(CuentaBilletes())
        If fp Is Nothing Then Exit Sub
        With Cls.BancoOperacion
            ' The amount is stored first so that FrmBilletes gets the current total, and it also
            ' gets the current banknote list so earlier entries can be edited. Only OK replaces
            ' the list from Tag; Cancel keeps the old one.
            .importe = ImporteOperacion()
            Dim f As Form = New FrmBilletes(fp.Moneda, .importe, .v_lst_Billete, True, Nothing, False)
            If f.ShowDialog = DialogResult.OK Then
                .v_lst_Billete = f.Tag
            End If
        End With
    End Sub

    ''' <summary>With foreign cash, the banknotes must add up to the amount.</summary>
    Private Sub ValidarBilletes(lkl As LinkLabel, e As System.ComponentModel.CancelEventArgs)
        Dim cuenta_id = CuentaBilletes()
        ' Only the link on the current tab is checked, and only for foreign cash. Each banknote
        ' entry adds its denominacion once: for an amount of 300, notes of 100, 100 and 100 pass,
        ' while 100 and 100 give 200 and fail.
        If lkl.Parent IsNot Nothing AndAlso EnTabDe(lkl) AndAlso EsEfectivoExtranjero(cuenta_id) AndAlso
           ImporteOperacion() <> Cls.BancoOperacion.v_lst_Billete.Sum(Function(x) x.denominacion) Then
            ErrorProvider1.SetError(lkl, "Ingrese los billetes, correspondientes")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(lkl, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Walks up the parents to the nearest TabPage. A control that is inside no TabPage counts as
    ''' being on the current tab.
    ''' </summary>
    Private Function EnTabDe(c As Control) As Boolean
        Dim p = c.Parent
        While p IsNot Nothing AndAlso Not TypeOf p Is TabPage
            p = p.Parent
        End While
        Return p Is Nothing OrElse EnTab(CType(p, TabPage))
    End Function

    ' ---- Depósito ----

    Private Sub rbtDepEfectivo_CheckedChanged(sender As Object, e As EventArgs) Handles rbtDepEfectivo.CheckedChanged
        ' Clearing the cheque option raises its own CheckedChanged, which disables the cheque
        ' controls and enables the amount; this handler then applies the cash-mode states.
        If rbtDepEfectivo.Checked Then rbtDepCheques.Checked = False
        cbxDepCuentaOrigen.Enabled = rbtDepEfectivo.Checked
        txtDepImporte.Enabled = rbtDepEfectivo.Checked
        ' The banknote link appears only in cash mode and for a foreign-currency source account.
        lklDepBilletes.Visible = rbtDepEfectivo.Checked AndAlso EsEfectivoExtranjero(CuentaBilletes())
        If rbtDepEfectivo.Checked Then
            ' Cash mode drops the cheques chosen before.
            Cls.BancoOperacion.lst_BancoOperacionCheque.Clear()
            bgsCheques.ResetBindings(False)
        End If
    End Sub

    Private Sub rbtDepCheques_CheckedChanged(sender As Object, e As EventArgs) Handles rbtDepCheques.CheckedChanged
        If rbtDepCheques.Checked Then rbtDepEfectivo.Checked = False
        btnDepBuscarCheques.Enabled = rbtDepCheques.Checked
        txtBuscarCheques.Enabled = rbtDepCheques.Checked
        dgvDepCheques.Enabled = rbtDepCheques.Checked
        ' In cheque mode the amount is locked because ActualizarImporteCheques writes the cheque
        ' total into it.
        txtDepImporte.Enabled = Not rbtDepCheques.Checked
        If rbtDepCheques.Checked Then
            ' Cheque deposits carry no banknotes, so any counted earlier are discarded and their
            ' link is hidden.
            Cls.BancoOperacion.v_lst_Billete = New List(Of modEntities.billete)
            lklDepBilletes.Visible = False
            ActualizarImporteCheques()
        End If
    End Sub

    Private Sub cbxDepCuentaOrigen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxDepCuentaOrigen.SelectedIndexChanged
        If cbxDepCuentaOrigen.SelectedItem Is Nothing Then Exit Sub
        ' SelectedItem is read late-bound, and the origin currency is written only when the
        ' deposit tab is current, so filling this combo while another tab is current leaves that
        ' tab's currency alone.
        If EnTab(tbpDeposito) Then Cls.MonedaOrigen = cbxDepCuentaOrigen.SelectedItem.Moneda
        ' Banknotes chosen for another account do not count.
        Cls.BancoOperacion.v_lst_Billete = New List(Of modEntities.billete)
        lklDepBilletes.Visible = rbtDepEfectivo.Checked AndAlso EsEfectivoExtranjero(CuentaBilletes())
        ' Recomputes both balance previews and the total for the new account.
        txtDepImporte_TextChanged(Nothing, Nothing)
    End Sub

    Private Sub cbxDepCuentaOrigen_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbxDepCuentaOrigen.Validating
        ' The check runs only on the deposit tab in cash mode; an item with id 0, or no item,
        ' counts as no account.
        If EnTab(tbpDeposito) AndAlso rbtDepEfectivo.Checked AndAlso (cbxDepCuentaOrigen.SelectedItem Is Nothing OrElse cbxDepCuentaOrigen.SelectedItem.id = 0) Then
            ErrorProvider1.SetError(cbxDepCuentaOrigen, "Indique la cuenta de efectivo")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(cbxDepCuentaOrigen, Nothing)
        End If
    End Sub

    Private Sub cbxDepBancoCuentaDestino_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxDepBancoCuentaDestino.SelectedIndexChanged
        If cbxDepBancoCuentaDestino.SelectedItem Is Nothing Then Exit Sub
        ' The destination currency is what the deposit preview converts into.
        If EnTab(tbpDeposito) Then Cls.MonedaDestino = CType(cbxDepBancoCuentaDestino.SelectedItem, modEntities.banco_sucursal_cuenta).Moneda
        txtDepImporte_TextChanged(Nothing, Nothing)
    End Sub

    Private Sub cbxDepBancoCuentaDestino_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbxDepBancoCuentaDestino.Validating
        ValidarCuentaBanco(cbxDepBancoCuentaDestino, tbpDeposito, e)
    End Sub

    Private Sub ValidarCuentaBanco(cbx As ComboBox, tbp As TabPage, e As System.ComponentModel.CancelEventArgs)
        ' A disabled combo is never required; a Nothing or 0 value means no bank account was
        ' chosen.
        If EnTab(tbp) AndAlso cbx.Enabled AndAlso (cbx.SelectedValue Is Nothing OrElse CInt(cbx.SelectedValue) = 0) Then
            ErrorProvider1.SetError(cbx, "Indique la cuenta bancaria")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(cbx, Nothing)
        End If
    End Sub

    Private Sub lklBilletes_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lklDepBilletes.LinkClicked, lklExtBilletes.LinkClicked, lklCobBilletes.LinkClicked
        CargarBilletes()
    End Sub

    Private Sub lklBilletes_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles lklDepBilletes.Validating, lklExtBilletes.Validating, lklCobBilletes.Validating
        ValidarBilletes(CType(sender, LinkLabel), e)
    End Sub

    Private Sub txtImporte_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDepImporte.KeyPress, txtExtImporte.KeyPress, txtTranImporte.KeyPress
        ' The filter returns the key to keep for each press in the amount boxes; it is called with
        ' False and 2 here and with True and 0 for the cheque number.
        e.KeyChar = modFunciones.FuncUtiles.contDecimal(sender, e.KeyChar, False, 2)
    End Sub

    Private Sub txtDepImporte_Leave(sender As Object, e As EventArgs) Handles txtDepImporte.Leave
        ' An empty box becomes "0" on leaving, so it is never left blank for the validators and
        ' previews.
        If txtDepImporte.TextLength = 0 Then txtDepImporte.Text = "0"
    End Sub

    ''' <summary>Balance previews: the cash after the deposit, the bank account after it (converted).</summary>
    Private Sub txtDepImporte_TextChanged(sender As Object, e As EventArgs) Handles txtDepImporte.TextChanged
        Dim imp = Importe(txtDepImporte)
        ' The source preview subtracts the amount from the cash balance, e.g. 1000.00 - 250.00
        ' shows "Saldo: 750.00"; it is updated only in cash mode.
        If cbxDepCuentaOrigen.SelectedItem IsNot Nothing AndAlso rbtDepEfectivo.Checked Then
            lblDepSaldoCtaOrigen.Text = "Saldo: " & Math.Round(CDec(cbxDepCuentaOrigen.SelectedItem.v_saldo) - imp, 2).ToString("N2")
        End If
        Dim bsc = TryCast(cbxDepBancoCuentaDestino.SelectedItem, modEntities.banco_sucursal_cuenta)
        If bsc IsNot Nothing AndAlso bsc.id > 0 Then
            ' The amount goes through MonedaOrigen.Cotizar and then MonedaDestino.CotizarDePeso,
            ' is rounded to cents and added to the bank balance: a balance of 5000.00 with a
            ' converted 250.00 shows "Saldo: 5250.00".
            lblDepSaldoCtaBancDestino.Text = "Saldo: " & Math.Round(bsc.v_saldo + Math.Round(Cls.MonedaDestino.CotizarDePeso(Cls.MonedaOrigen.Cotizar(imp)), 2), 2).ToString("N2")
        End If
        MostrarTotal()
    End Sub

    Private Sub txtDepImporte_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtDepImporte.Validating
        ' Checked only on the deposit tab in cash mode; otherwise any old icon is cleared.
        If Not EnTab(tbpDeposito) OrElse Not rbtDepEfectivo.Checked Then
            ErrorProvider1.SetError(txtDepImporte, Nothing)
        ElseIf Importe(txtDepImporte) <= 0 Then
            ErrorProvider1.SetError(txtDepImporte, "Indique el importe")
            e.Cancel = True
        ElseIf cbxDepCuentaOrigen.SelectedItem IsNot Nothing AndAlso cbxDepCuentaOrigen.SelectedItem.v_saldo - Importe(txtDepImporte) < 0 Then
            ' Cash has no overdraft.
            ErrorProvider1.SetError(txtDepImporte, "El saldo no es suficiente")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(txtDepImporte, Nothing)
        End If
    End Sub

    ' ---- Cheques (Depósito and Cobro) ----

    Private Sub AgregarCheques(lst As IEnumerable)
        ' Cheques already in the list, matched by cheque_id, are skipped, so the same cheque
        ' picked twice through the dialog or the number search is added once. Each item of the
        ' untyped list is cast to cheque.
        With Cls.BancoOperacionCheque
            For Each ch As modEntities.cheque In lst
                If Cls.BancoOperacion.lst_BancoOperacionCheque.Exists(Function(x) x.cheque_id = ch.id) Then Continue For
                .Cheque = ch
                .cheque_id = ch.id
                ' A clone, because BancoOperacionCheque is reused for every cheque.
                Cls.BancoOperacion.lst_BancoOperacionCheque.Add(Cls.BancoOperacionCheque.Clone)
            Next
        End With
        bgsCheques.ResetBindings(False)
        ActualizarImporteCheques()
    End Sub

    ''' <summary>In cheque mode the amount is the sum of the cheques.</summary>
    Private Sub ActualizarImporteCheques()
        ' Writing the total into the amount box raises its TextChanged, which updates the
        ' previews; a collection has no amount box, so only MostrarTotal shows its sum.
        Dim total = Cls.BancoOperacion.lst_BancoOperacionCheque.Sum(Function(x) x.Cheque.importe)
        Select Case Tipo()
            Case "DEPOSITO" : If rbtDepCheques.Checked Then txtDepImporte.Text = CStr(total)
            Case "EXTRACCION" : If rbtExtChequePropio.Checked Then txtExtImporte.Text = CStr(total)
        End Select
        MostrarTotal()
    End Sub

    Private Sub BuscarChequesDlg()
        ' The dialog is told which cheques are already loaded, so it can leave them out; entries
        ' whose cheque_id is not above 0 are not passed.
        Dim excluidos = (From boc As modEntities.banco_operacion_cheque In Cls.BancoOperacion.lst_BancoOperacionCheque Where boc.cheque_id > 0 Select boc.Cheque).ToList
        Dim frm As New DlgCheque(excluidos)
        If frm.ShowDialog = DialogResult.OK Then
            ' The dialog's Tag holds one cheque or a collection; a single cheque is wrapped in a
            ' one-item array, so AgregarCheques always gets an IEnumerable.
            AgregarCheques(If(TypeOf frm.Tag Is modEntities.cheque, {CType(frm.Tag, modEntities.cheque)}, CType(frm.Tag, IEnumerable)))
        End If
    End Sub

    ''' <summary>Enter looks the number up among the cheques in cartera.</summary>
    Private Sub BuscarChequesNro(txt As TextBox)
        ' The number is trimmed before the search; when nothing is found the box keeps its text,
        ' and after a match it is cleared for the next number.
        Dim lst = Cls.FillChequeEnCartera(txt.Text.Trim)
        If lst.Count = 0 Then
            MessageBox.Show("No se encontró un cheque en cartera con ese número.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            AgregarCheques(lst)
            txt.Clear()
        End If
    End Sub

    Private Sub btnBuscarCheques_Click(sender As Object, e As EventArgs) Handles btnDepBuscarCheques.Click, btnCobBuscarCheques.Click
        BuscarChequesDlg()
    End Sub

    Private Sub txtBuscarCheques_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBuscarCheques.KeyDown, txtCobBuscarCheques.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' SuppressKeyPress stops Enter from reaching the box as a KeyPress once the search has
            ' taken it.
            e.SuppressKeyPress = True
            BuscarChequesNro(CType(sender, TextBox))
        End If
    End Sub

    Private Sub txtBuscarCheques_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtBuscarCheques.KeyPress
        e.KeyChar = modFunciones.FuncUtiles.contDecimal(sender, e.KeyChar, True, 0)
    End Sub

    ''' <summary>
    ''' Rebinding any of the three grids refreshes the total, so removals and additions show at
    ''' once.
    ''' </summary>
    Private Sub dgvCheques_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvDepCheques.DataBindingComplete, dgvCobCheques.DataBindingComplete, dgvExtCheques.DataBindingComplete
        MostrarTotal()
    End Sub

    Private Sub dgvDepCheques_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles dgvDepCheques.Validating
        ' Cheques are required only on the deposit tab in cheque mode; the error icon is put on
        ' the search button rather than on the grid.
        ValidarCheques(EnTab(tbpDeposito) AndAlso rbtDepCheques.Checked, btnDepBuscarCheques, e)
    End Sub

    Private Sub dgvCobCheques_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles dgvCobCheques.Validating
        ' A collection always requires at least one cheque while its tab is current.
        ValidarCheques(EnTab(tbpCobro), btnCobBuscarCheques, e)
    End Sub

    Private Sub dgvExtCheques_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles dgvExtCheques.Validating
        ' An extraction requires cheques only in own-cheque mode; btnAceptar_Click relies on this
        ' check when it reads the first cheque.
        ValidarCheques(EnTab(tbpExtraccion) AndAlso rbtExtChequePropio.Checked, btnExtCargarCheque, e)
    End Sub

    Private Sub ValidarCheques(requeridos As Boolean, btn As Control, e As System.ComponentModel.CancelEventArgs)
        If requeridos AndAlso Cls.BancoOperacion.lst_BancoOperacionCheque.Count = 0 Then
            ErrorProvider1.SetError(btn, "Indique los cheques")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(btn, Nothing)
        End If
    End Sub

    ''' <summary>Removes the current row from the list behind the grid that opened the menu.</summary>
    Private Sub btnQuitarCheque_Click(sender As Object, e As EventArgs) Handles btnQuitarCheque.Click
        ' SourceControl is the grid that opened the menu; a right-click with no current row does
        ' nothing.
        Dim dgv = TryCast(cmsCheques.SourceControl, DataGridView)
        If dgv Is Nothing OrElse dgv.CurrentRow Is Nothing Then Exit Sub
        If dgv Is dgvTransfARendir Then
            ' Removing a transfer changes only the settlement total, so the cheque amount is left
            ' alone.
            lstTransfARendir.Remove(CType(dgv.CurrentRow.DataBoundItem, modEntities.pago_cuenta))
            bgsTransfARendir.ResetBindings(False)
            MostrarTotal()
        Else
            ' The row is removed by reference from the shared list, and the amount is then
            ' recomputed from what is left.
            Cls.BancoOperacion.lst_BancoOperacionCheque.Remove(CType(dgv.CurrentRow.DataBoundItem, modEntities.banco_operacion_cheque))
            bgsCheques.ResetBindings(False)
            ActualizarImporteCheques()
        End If
    End Sub

    ' ---- Extracción ----

    Private Sub rbtExtBancoCuentaOrigen_CheckedChanged(sender As Object, e As EventArgs) Handles rbtExtBancoCuentaOrigen.CheckedChanged
        ' Choosing the bank account as source drops any own cheques and locks the cheque controls;
        ' this handler also runs when the own-cheque option takes over, because that option clears
        ' this one.
        If rbtExtBancoCuentaOrigen.Checked Then
            rbtExtChequePropio.Checked = False
            Cls.BancoOperacion.lst_BancoOperacionCheque.Clear()
            bgsCheques.ResetBindings(False)
        End If
        cbxExtBancoCuentaOrigen.Enabled = rbtExtBancoCuentaOrigen.Checked
        txtExtImporte.Enabled = rbtExtBancoCuentaOrigen.Checked
        btnExtCargarCheque.Enabled = Not rbtExtBancoCuentaOrigen.Checked
        dgvExtCheques.Enabled = Not rbtExtBancoCuentaOrigen.Checked
    End Sub

    Private Sub rbtExtChequePropio_CheckedChanged(sender As Object, e As EventArgs) Handles rbtExtChequePropio.CheckedChanged
        If rbtExtChequePropio.Checked Then
            rbtExtBancoCuentaOrigen.Checked = False
            ' Own-cheque extractions have no overdraft, so the tick is cleared and hidden.
            chkExtDescubierto.Checked = False
            chkExtDescubierto.Visible = False
            ActualizarImporteCheques()
        End If
    End Sub

    ''' <summary>A new own cheque (FrmCheque) that the extraction will issue.</summary>
    Private Sub btnExtCargarCheque_Click(sender As Object, e As EventArgs) Handles btnExtCargarCheque.Click
        ' Switching to own-cheque mode comes first, which clears the bank-account mode through its
        ' handler.
        rbtExtChequePropio.Checked = True
        Dim frm As New FrmCheque(0, True, modEntities.ClsVariablesSesion.Instancia)
        If frm.ShowDialog = DialogResult.OK Then
            Dim boc As New modEntities.banco_operacion_cheque
            ' The cheque comes from FrmCheque's Tag and is added directly, without the duplicate
            ' check of AgregarCheques.
            boc.Cheque = frm.Tag
            Cls.BancoOperacion.lst_BancoOperacionCheque.Add(boc)
            bgsCheques.ResetBindings(False)
            ' The cash received is in the cheque's currency.
            Dim bsc = boc.Cheque.Banco_Sucursal_Cuenta
            Cls.MonedaOrigen = bsc.Moneda
            With cbxExtCuentaDestino
                .ValueMember = "id"
                .DisplayMember = "descripcion"
                ' The destination cash accounts are limited to the cheque's currency; rebinding
                ' can raise cbxExtCuentaDestino_SelectedIndexChanged, which sets MonedaDestino and
                ' clears the banknotes.
                .DataSource = Cls.CuentasEfectivo(bsc.Moneda)
            End With
            ActualizarImporteCheques()
        End If
    End Sub

    Private Sub cbxExtBancoCuentaOrigen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxExtBancoCuentaOrigen.SelectedIndexChanged
        Dim bsc = TryCast(cbxExtBancoCuentaOrigen.SelectedItem, modEntities.banco_sucursal_cuenta)
        If bsc Is Nothing Then Exit Sub
        ' A real account (id above 0) limits the destination cash accounts to its currency; the
        ' placeholder empties that combo, so ValidarCuentaEfectivo then rejects it.
        If bsc.id > 0 Then
            ' Cash is received in the account's currency.
            With cbxExtCuentaDestino
                .ValueMember = "id"
                .DisplayMember = "descripcion"
                .DataSource = Cls.CuentasEfectivo(bsc.Moneda)
            End With
            If EnTab(tbpExtraccion) Then Cls.MonedaOrigen = bsc.Moneda
        Else
            cbxExtCuentaDestino.DataSource = Nothing
        End If
        ' Refreshes the balance preview for the new source account.
        txtExtImporte_TextChanged(Nothing, Nothing)
    End Sub

    Private Sub cbxExtBancoCuentaOrigen_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbxExtBancoCuentaOrigen.Validating
        ValidarCuentaBanco(cbxExtBancoCuentaOrigen, tbpExtraccion, e)
    End Sub

    ''' <summary>The cash account chosen as destination on that tab: its currency, and the banknotes link for foreign cash.</summary>
    Private Sub CuentaEfectivoElegida(cbx As ComboBox, tab As TabPage, lklBilletes As LinkLabel)
        Dim c = TryCast(cbx.SelectedItem, modEntities.cuenta)
        ' The destination currency is taken only while the tab is current; banknotes counted for
        ' the previous account are always dropped.
        If c IsNot Nothing AndAlso EnTab(tab) Then Cls.MonedaDestino = c.Moneda
        Cls.BancoOperacion.v_lst_Billete = New List(Of modEntities.billete)
        ' The banknote link follows the chosen account: shown for foreign cash, hidden when
        ' nothing is chosen (looked up as 0).
        lklBilletes.Visible = EsEfectivoExtranjero(If(c Is Nothing, 0, c.id))
    End Sub

    Private Sub ValidarCuentaEfectivo(cbx As ComboBox, tab As TabPage, e As System.ComponentModel.CancelEventArgs)
        Dim c = TryCast(cbx.SelectedItem, modEntities.cuenta)
        ' Only the current tab requires a cash account; no item or id 0 counts as none.
        If EnTab(tab) AndAlso (c Is Nothing OrElse c.id = 0) Then
            ErrorProvider1.SetError(cbx, "Indique la cuenta de efectivo")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(cbx, Nothing)
        End If
    End Sub

    Private Sub cbxExtCuentaDestino_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxExtCuentaDestino.SelectedIndexChanged
        CuentaEfectivoElegida(cbxExtCuentaDestino, tbpExtraccion, lklExtBilletes)
    End Sub

    Private Sub cbxExtCuentaDestino_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbxExtCuentaDestino.Validating
        ValidarCuentaEfectivo(cbxExtCuentaDestino, tbpExtraccion, e)
    End Sub

    Private Sub txtExtImporte_TextChanged(sender As Object, e As EventArgs) Handles txtExtImporte.TextChanged
        ' A new amount needs the overdraft authorised again.
        chkExtDescubierto.Checked = False
        Dim bsc = TryCast(cbxExtBancoCuentaOrigen.SelectedItem, modEntities.banco_sucursal_cuenta)
        If bsc IsNot Nothing AndAlso bsc.id > 0 Then
            ' The preview shows the balance after the withdrawal, e.g. 1000.00 with 1200 gives
            ' "Saldo: -200.00".
            lblExtSaldoBancoCuentaOrigen.Text = "Saldo: " & SaldoDespues(bsc, txtExtImporte).ToString("N2")
        End If
        MostrarTotal()
    End Sub

    Private Sub txtExtImporte_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtExtImporte.Validating
        ValidarImporteBanco(txtExtImporte, tbpExtraccion, rbtExtBancoCuentaOrigen.Checked, cbxExtBancoCuentaOrigen, chkExtDescubierto, e)
    End Sub

    Private Sub chkExtDescubierto_CheckedChanged(sender As Object, e As EventArgs) Handles chkExtDescubierto.CheckedChanged
        AutorizarDescubierto(chkExtDescubierto, cbxExtBancoCuentaOrigen, txtExtImporte)
    End Sub

    ' ---- Rules shared by the bank-origin tabs (Extracción, Transferencia) ----

    Private Function SaldoDespues(bsc As modEntities.banco_sucursal_cuenta, txt As TextBox) As Decimal
        ' Balance minus amount, rounded to cents; a negative result is the shortfall that the
        ' overdraft rules measure.
        Return Math.Round(bsc.v_saldo - Importe(txt), 2)
    End Function

    ''' <summary>
    ''' The amount is required; a balance that would go negative needs the overdraft: offered when
    ''' the account has a current agreement, and ticked within its limits.
    ''' </summary>
    Private Sub ValidarImporteBanco(txt As TextBox, tbp As TabPage, activo As Boolean, cbx As ComboBox, chk As CheckBox, e As System.ComponentModel.CancelEventArgs)
        ' Skipped when the tab is hidden or the field is not in use, which for an extraction means
        ' own-cheque mode.
        If Not EnTab(tbp) OrElse Not activo Then
            ErrorProvider1.SetError(txt, Nothing)
            Exit Sub
        End If
        Dim bsc = TryCast(cbx.SelectedItem, modEntities.banco_sucursal_cuenta)
        If Importe(txt) <= 0 Then
            ErrorProvider1.SetError(txt, "Indique el importe")
            e.Cancel = True
        ElseIf bsc IsNot Nothing AndAlso bsc.id > 0 AndAlso SaldoDespues(bsc, txt) < 0 AndAlso Not chk.Checked Then
            chk.Visible = bsc.lstBancoCuentaAcuerdo.Exists(Function(x) x.vVigente)
            ErrorProvider1.SetError(txt, "El saldo no es suficiente")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(txt, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' The shortfall must fit the current agreement: up to tope with the right "OPERACION BANCARIA
    ''' AL DESCUBIERTO", up to tope_excedente with "... EXCEDENTE" (held, or authorised by a user
    ''' who holds it); beyond that it is refused.
    ''' </summary>
    Private Sub AutorizarDescubierto(chk As CheckBox, cbx As ComboBox, txt As TextBox)
        ' The icon is cleared on every change, including unticking.
        ErrorProvider1.SetError(chk, Nothing)
        ' Unticking needs no checks; setting chk.Checked = False below raises this handler again,
        ' and that call ends here.
        If Not chk.Checked Then Exit Sub
        Dim bsc = TryCast(cbx.SelectedItem, modEntities.banco_sucursal_cuenta)
        ' The first agreement with vVigente is used; with no account or no such agreement the tick
        ' is simply undone.
        Dim ba = If(bsc Is Nothing, Nothing, bsc.lstBancoCuentaAcuerdo.Find(Function(x) x.vVigente))
        If ba Is Nothing Then
            chk.Checked = False
            Exit Sub
        End If
        ' The shortfall is the negated balance after: 1000 - 1200 gives 200. With a tope of 150
        ' and a tope_excedente of 500, 200 needs the EXCEDENTE right; 600 gets no right and is
        ' refused.
        Dim faltante = -SaldoDespues(bsc, txt)
        Dim permiso As String = Nothing
        If faltante <= ba.tope Then
            permiso = "OPERACION BANCARIA AL DESCUBIERTO"
        ElseIf faltante <= ba.tope_excedente Then
            permiso = "OPERACION BANCARIA AL DESCUBIERTO EXCEDENTE"
        End If
        If permiso Is Nothing Then
            chk.Checked = False
            ' The refusal names tope_excedente in the current culture's currency format.
            ErrorProvider1.SetError(chk, "No se pueden hacer operaciones al descubierto mayores a " & String.Format("{0:c}", ba.tope_excedente))
        ElseIf Not modPermisos.ClsPermisos.EstaAutorizadoPara(modEntities.ClsVariablesSesion.Instancia.Usuario, permiso, True, "",
                                                               "Permite realizar una operación bancaria al descubierto hasta el tope permitido, si existe un acuerdo con el banco.") Then
            ' A refused permission undoes the tick, so the amount fails validation again.
            chk.Checked = False
        End If
    End Sub

    ' ---- Transferencia ----

    Private Sub cbxTranBancoCuentaOrigen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxTranBancoCuentaOrigen.SelectedIndexChanged
        Dim bsc = TryCast(cbxTranBancoCuentaOrigen.SelectedItem, modEntities.banco_sucursal_cuenta)
        ' Only a real account on the current transfer tab sets the origin currency; the preview is
        ' refreshed either way.
        If bsc IsNot Nothing AndAlso bsc.id > 0 AndAlso EnTab(tbpTransferencia) Then Cls.MonedaOrigen = bsc.Moneda
        txtTranImporte_TextChanged(Nothing, Nothing)
    End Sub

    Private Sub cbxTranBancoCuentaDestino_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxTranBancoCuentaDestino.SelectedIndexChanged
        Dim bsc = TryCast(cbxTranBancoCuentaDestino.SelectedItem, modEntities.banco_sucursal_cuenta)
        If bsc IsNot Nothing AndAlso bsc.id > 0 AndAlso EnTab(tbpTransferencia) Then Cls.MonedaDestino = bsc.Moneda
        txtTranImporte_TextChanged(Nothing, Nothing)
    End Sub

    Private Sub cbxTranBancoCuentaOrigen_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbxTranBancoCuentaOrigen.Validating
        ValidarCuentaBanco(cbxTranBancoCuentaOrigen, tbpTransferencia, e)
    End Sub

    Private Sub cbxTranBancoCuentaDestino_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbxTranBancoCuentaDestino.Validating
        ValidarCuentaBanco(cbxTranBancoCuentaDestino, tbpTransferencia, e)
        ' Runs only when the destination passed its own check; two equal SelectedValue ids are
        ' refused. ValidarCuentaBanco clears the icon first, so a later pass with different
        ' accounts removes this message.
        If Not e.Cancel AndAlso EnTab(tbpTransferencia) AndAlso CInt(cbxTranBancoCuentaDestino.SelectedValue) = CInt(cbxTranBancoCuentaOrigen.SelectedValue) Then
            ErrorProvider1.SetError(cbxTranBancoCuentaDestino, "La cuenta destino debe ser distinta de la de origen")
            e.Cancel = True
        End If
    End Sub

    Private Sub txtTranImporte_TextChanged(sender As Object, e As EventArgs) Handles txtTranImporte.TextChanged
        ' Unticks the overdraft for the new amount, as on the extraction tab.
        chkTranDescubierto.Checked = False
        Dim imp = Importe(txtTranImporte)
        Dim ori = TryCast(cbxTranBancoCuentaOrigen.SelectedItem, modEntities.banco_sucursal_cuenta)
        If ori IsNot Nothing AndAlso ori.id > 0 Then lblTranSaldoBancoCuentaOrigen.Text = "Saldo: " & SaldoDespues(ori, txtTranImporte).ToString("N2")
        Dim des = TryCast(cbxTranBancoCuentaDestino.SelectedItem, modEntities.banco_sucursal_cuenta)
        If des IsNot Nothing AndAlso des.id > 0 Then
            ' The destination preview converts through both currencies and rounds twice: once the
            ' converted amount, then the new balance.
            lblTranSaldoBancoCuentaDestino.Text = "Saldo: " & Math.Round(des.v_saldo + Math.Round(Cls.MonedaDestino.CotizarDePeso(Cls.MonedaOrigen.Cotizar(imp)), 2), 2).ToString("N2")
        End If
        MostrarTotal()
    End Sub

    Private Sub txtTranImporte_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtTranImporte.Validating
        ' Passing True means the transfer amount is always checked while its tab is current.
        ValidarImporteBanco(txtTranImporte, tbpTransferencia, True, cbxTranBancoCuentaOrigen, chkTranDescubierto, e)
    End Sub

    Private Sub chkTranDescubierto_CheckedChanged(sender As Object, e As EventArgs) Handles chkTranDescubierto.CheckedChanged
        AutorizarDescubierto(chkTranDescubierto, cbxTranBancoCuentaOrigen, txtTranImporte)
    End Sub

    Private Sub chkTranFechaDiferida_CheckedChanged(sender As Object, e As EventArgs) Handles chkTranFechaDiferida.CheckedChanged
        ' The deferred date can be edited only while ticked, and btnAceptar_Click uses it only on
        ' the transfer tab.
        dtpTranFechaDiferida.Enabled = chkTranFechaDiferida.Checked
    End Sub

    ' ---- Cobro: third-party cheques cashed at the bank into a cash account ----

    Private Sub cbxCobCuentaDestino_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxCobCuentaDestino.SelectedIndexChanged
        CuentaEfectivoElegida(cbxCobCuentaDestino, tbpCobro, lklCobBilletes)
    End Sub

    Private Sub cbxCobCuentaDestino_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbxCobCuentaDestino.Validating
        ValidarCuentaEfectivo(cbxCobCuentaDestino, tbpCobro, e)
    End Sub

    ' ---- Transf. a Rendir ----

    Private Sub BuscarTransfARendir()
        ' The dialog gets a new list holding the transfers already picked, and the search text
        ' trimmed and in upper case.
        Dim f As Form = modPermisos.ClsPermisos.loadForm(New DlgTransferenciasARendir(modEntities.ClsVariablesSesion.Instancia, lstTransfARendir.ToList,
                                                                                      txtBuscarTransfARendir.Text.Trim.ToUpper), True)
        If f.ShowDialog = DialogResult.OK Then
            ' The Tag is read as a collection of pago_cuenta; any already in the list, matched by
            ' id, is skipped.
            For Each pc As modEntities.pago_cuenta In CType(f.Tag, IEnumerable)
                If Not lstTransfARendir.Exists(Function(x) x.id = pc.id) Then lstTransfARendir.Add(pc)
            Next
            bgsTransfARendir.ResetBindings(False)
            txtBuscarTransfARendir.Clear()
            MostrarTotal()
        End If
    End Sub

    Private Sub btnBuscarTransfARendir_Click(sender As Object, e As EventArgs) Handles btnBuscarTransfARendir.Click
        BuscarTransfARendir()
    End Sub

    Private Sub txtBuscarTransfARendir_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBuscarTransfARendir.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            BuscarTransfARendir()
        End If
    End Sub

    ' ---- Datos de la operación ----

    ''' <summary>The reference is required, but for an extraction paid with own cheques (the cheque number is the reference).</summary>
    Private Sub txtNroReferencia_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtNroReferencia.Validating
        ' An own-cheque extraction is the one case that may leave the reference empty.
        If Not (EnTab(tbpExtraccion) AndAlso rbtExtChequePropio.Checked) AndAlso txtNroReferencia.Text.Trim.Length = 0 Then
            ErrorProvider1.SetError(txtNroReferencia, "Indique el nro de comprobante.")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(txtNroReferencia, Nothing)
        End If
    End Sub

    Private Sub cbxUsuRealiza_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbxUsuRealiza.Validating
        If cbxUsuRealiza.SelectedItem Is Nothing Then
            ErrorProvider1.SetError(cbxUsuRealiza, "Indique el usuario")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(cbxUsuRealiza, Nothing)
        End If
    End Sub

    ''' <summary>The balances of the bank accounts and of the cash, read again.</summary>
    Private Sub btnVerSaldosCtaCte_Click(sender As Object, e As EventArgs) Handles btnVerSaldosCtaCteBanco.Click, btnVerSaldosCtaCteExt.Click, btnVerSaldosCtaCteTrans.Click
        Cls.lstBancoCuentaSaldo = Nothing
        Cls.lstEfectivoSaldo = Nothing
        ' Placeholder rows (id not above 0) are left out. The cash rows are converted with CStr
        ' and CDec so their anonymous type has the same property names, types and order as the
        ' bank rows; otherwise filas.Add would not accept them.
        Dim filas = Cls.lstBancoCuentaSaldo.Where(Function(b) b.id > 0).Select(Function(b) New With {.Cuenta = b.v_Descripcion, .Saldo = b.v_saldo}).ToList
        For Each ef In Cls.lstEfectivoSaldo
            If ef.id > 0 Then filas.Add(New With {.Cuenta = CStr(ef.v_Descripcion), .Saldo = CDec(ef.v_saldo)})
        Next
        ' The report is built in code with the collected rows as its data and is shown
        ' non-modally, so the operation form stays usable.
        Dim rpt As New Telerik.Reporting.Report With {.Name = "rptSaldosCuentas", .DocumentName = "Saldos de Cuentas", .DataSource = filas}
        rpt.Encabezado.Add("Al " & modEntities.ClsMain.FechaHora.ToString("dd/MM/yyyy HH:mm"))
        Dim fr As New modReportes.FrmConsultaReports
        fr.ReportViewer1.Report = rpt
        fr.ReportViewer1.RefreshReport()
        fr.Show()
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        ' ValidateChildren runs every Validating handler above; their EnTab guards let only the
        ' current tab's fields stop the save.
        If Not ValidateChildren() Then Exit Sub
        ' The transfers to settle have no Validating handler, so their presence is checked here
        ' and the icon is put on the search button.
        If Tipo() = "TRANSFERENCIA A RENDIR" AndAlso lstTransfARendir.Count = 0 Then
            ErrorProvider1.SetError(btnBuscarTransfARendir, "Indique las transferencias")
            Exit Sub
        End If
        ErrorProvider1.SetError(btnBuscarTransfARendir, Nothing)
        ' No is the default button, so pressing Enter on the prompt does not save.
        If MessageBox.Show("¿Desea guardar la operación bancaria?", "Confirmar " & Tipo().ToLower, MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then Exit Sub
        With Cls.BancoOperacion
            .tipo = Tipo()
            .nro_referencia = txtNroReferencia.Text.Trim
            .fechahora = dtpFechaHora.Value
            ' The deferred date is stored only for a transfer with the tick on; in every other
            ' case a fixed date literal is stored.
            .fecha_diferida = If(EnTab(tbpTransferencia) AndAlso chkTranFechaDiferida.Checked, dtpTranFechaDiferida.Value, #1/1/1900#)
            .importe = ImporteOperacion()
            .usuario_realiza_id = CInt(cbxUsuRealiza.SelectedValue)
            .observacion = txtObservaciones.Text
            ' Ids and comprobantes are reset so that values from another tab or an earlier failed
            ' attempt are not saved.
            .cuenta_id = 0
            .banco_sucursal_cuenta_origen_id = 0
            .banco_sucursal_cuenta_destino_id = 0
            .lst_BancoOperacionComprobante.Clear()
            Select Case .tipo
                Case "DEPOSITO"
                    If rbtDepEfectivo.Checked Then
                        ' A cash deposit saves the source cash account (read late-bound) and drops
                        ' any cheques.
                        .cuenta_id = CInt(cbxDepCuentaOrigen.SelectedItem.id)
                        .lst_BancoOperacionCheque.Clear()
                    Else
                        ' A cheque deposit takes cuenta_id from the first forma_pago of a
                        ' third-party cheque kind, and leaves it 0 when there is none; its
                        ' banknotes are dropped.
                        Dim fp = modEntities.ClsEnumerados.Instancia.Formas_Pago.Find(Function(x) x.tipo = "CHEQUE TERCERO" OrElse x.tipo = "E-CHEQ CHEQUE TERCERO")
                        If fp IsNot Nothing Then .cuenta_id = fp.cuenta_id
                        .v_lst_Billete = New List(Of modEntities.billete)
                    End If
                    .banco_sucursal_cuenta_destino_id = CInt(cbxDepBancoCuentaDestino.SelectedValue)
                Case "EXTRACCION"
                    ' The extraction always saves the destination cash account; with own cheques
                    ' the origin is the bank account of the first cheque.
                    .cuenta_id = CType(cbxExtCuentaDestino.SelectedItem, modEntities.cuenta).id
                    If rbtExtBancoCuentaOrigen.Checked Then
                        .banco_sucursal_cuenta_origen_id = CInt(cbxExtBancoCuentaOrigen.SelectedValue)
                        .lst_BancoOperacionCheque.Clear()
                    Else
                        ' First needs a non-empty list, which dgvExtCheques_Validating guarantees
                        ' in own-cheque mode.
                        .banco_sucursal_cuenta_origen_id = .lst_BancoOperacionCheque.First.Cheque.banco_sucursal_cuenta_id
                    End If
                Case "TRANSFERENCIA"
                    .banco_sucursal_cuenta_origen_id = CInt(cbxTranBancoCuentaOrigen.SelectedValue)
                    .banco_sucursal_cuenta_destino_id = CInt(cbxTranBancoCuentaDestino.SelectedValue)
                    .lst_BancoOperacionCheque.Clear()
                    .v_lst_Billete = New List(Of modEntities.billete)
                Case "COBRO"
                    ' A collection saves the destination cash account and keeps both its cheques
                    ' and its banknotes.
                    .cuenta_id = CType(cbxCobCuentaDestino.SelectedItem, modEntities.cuenta).id
                Case "TRANSFERENCIA A RENDIR"
                    .lst_BancoOperacionCheque.Clear()
                    .v_lst_Billete = New List(Of modEntities.billete)
                    For Each pc In lstTransfARendir
                        ' Each picked transfer becomes one comprobante row, linked both by
                        ' pago_cuenta_id and by the object.
                        .lst_BancoOperacionComprobante.Add(New modEntities.banco_operacion_comprobante With {.pago_cuenta_id = pc.id, .Pago_cuenta = pc})
                    Next
            End Select
        End With
        Dim guardado As Boolean = False
        ' The save runs inside a transaction: commit on success, rollback on any exception, with
        ' the message shown and the form left open.
        Cls.IniciarTrn()
        Try
            Cls.PersistirBancoOperacion()
            Cls.gettrn.Commit()
            guardado = True
        Catch ex As Exception
            Cls.gettrn.Rollback()
            ' The operation stays as entered for another try.
            Cls.BancoOperacion.id = 0
            Cls.BancoOperacion.proceso_id = 0
            MessageBox.Show("Ha ocurrido un error al intentar guardar los datos." & vbNewLine & vbNewLine & ex.Message)
        End Try
        ' The receipt report is built from the saved operation and shown only after a commit; then
        ' this form closes while the report form stays open.
        If guardado Then
            MessageBox.Show("La operación se ha realizado con éxito.", "Éxito")
            Dim fr As New modReportes.FrmConsultaReports
            Dim crp As New modReportes.rptBancoOperacion(modEntities.ClsVariablesSesion.Instancia)
            crp.CargarDatos(Cls.BancoOperacion)
            fr.ReportViewer1.Report = crp
            fr.ReportViewer1.RefreshReport()
            fr.Show()
            Me.Close()
        End If
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        ' Closing asks first, with No as the default button; nothing entered is kept.
        If MessageBox.Show("¿Está seguro que desea salir?", "Salir", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            Me.Close()
        End If
    End Sub
End Class
