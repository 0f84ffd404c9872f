' Windows Forms screen that records one bank operation (a deposit, an extraction or a transfer)
' into the ClsBancoOperacion held in cls. Its BancoOperacion object gathers the type, amount,
' accounts, bills and cheques until btnAceptar_Click saves it inside a transaction and opens its
' report. The chosen type lives in BancoOperacion.tipo. The LinkVisited property of the link
' labels doubles as the selection flag that ActivarTipo and the Validating handlers read, so each
' link click is followed by ActivarTipo to rebuild the visible layout. The combo selection
' handlers set the origin and destination currencies and then call txtImporte_TextChanged, which
' recomputes the projected balances that the amount and overdraft checks depend on. Option Compare
' Text makes the string comparisons here case-insensitive, including the tipo switches and the
' forma_pago type tests.
Option Compare Text

Imports modEntities
Imports modEntities.ClsEnumerados
Imports modFunciones

''' <summary>
''' Keeps no state of its own besides cls, the two link fonts and the cheque binding source;
''' everything the user enters ends up on cls.BancoOperacion.
''' </summary>
Public Class FrmBancoOperacion
    ''' <summary>
    ''' The single operation being edited while the form is open; its cheque list and bill list are
    ''' filled by the cheque and bill dialogs.
    ''' </summary>
    Private cls As New ClsBancoOperacion
    ''' <summary>
    ''' Leaves the session singleton as it already is.
    ''' </summary>
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub
    ''' <summary>
    ''' Replaces the process-wide session instance, which Load, FrmCheque, the authorization dialog
    ''' and the report all read afterwards.
    ''' </summary>
    Public Sub New(ByVal clsVarSes As modEntities.ClsVariablesSesion)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        modEntities.ClsVariablesSesion.Instancia = clsVarSes
    End Sub
    ''' <summary>
    ''' The bold font marks the selected operation-type link and the regular font the other two;
    ''' lklTipo_LinkClicked swaps them.
    ''' </summary>
    Dim fuenteSel As New Font("Verdana", 11, FontStyle.Bold)
    Dim fuenteNoSel As New Font("Verdana", 9, FontStyle.Regular)
    ''' <summary>
    ''' Feeds dgvCheques. The radio handlers switch its DataSource between the cheque list and
    ''' Nothing, and ResetBindings follows each switch so the grid re-reads the list.
    ''' </summary>
    Private bgsCheques As New BindingSource
    ''' <summary>
    ''' Setup runs only when SaldosBancos returns a list; with Nothing, the combos stay unbound and
    ''' no type is selected.
    ''' </summary>
    Private Sub FrmBancoOperacion_Load(sender As Object, e As EventArgs) Handles Me.Load
        modEstilos.ClsEstilo.AplicarEstilo(Me, modEntities.ClsVariablesSesion.Instancia)
        dgvCheques.AutoGenerateColumns = False
        Dim saldos = cls.SaldosBancos(False)
        If saldos IsNot Nothing Then
            Dim textosSaldo = From i In saldos Select i.v_bancoSaldo
            Dim textoMasLargo = (From v_bancoSaldo In textosSaldo Order By v_bancoSaldo.Length Descending).First
            Dim caracter As String
            If CStr(textoMasLargo).Count > 0 Then
                caracter = CStr(textoMasLargo).First
                Using bmp As New Bitmap(1, 1), G As Graphics = Graphics.FromImage(bmp)
                    Dim SZF As SizeF = G.MeasureString(caracter, cbxBancoCuentaOrigen.Font)
                End Using
            End If
            With cbxBancoCuentaOrigen
                ' The dropdowns take the form's width rather than the combo's, so the open list
                ' can be wider than the closed combo.
                .DropDownWidth = Size.Width
                .ValueMember = "id"
                .DisplayMember = "v_bancoSaldo"
                ' Each combo gets its own ToList copy. Two combos bound to the same list object
                ' share one CurrencyManager in the form's BindingContext, so picking an origin
                ' would also move the destination.
                .DataSource = (From s In saldos).ToList
            End With
            With cbxBancoCuentaDestino
                .DropDownWidth = Size.Width
                .ValueMember = "id"
                .DisplayMember = "v_bancoSaldo"
                .DataSource = (From s In saldos).ToList
            End With
            With cbxCuentaOrigen
                .ValueMember = "cuenta_id"
                .DisplayMember = "v_cuentaSaldo"
                .DataSource = cls.SaldosEfectivo()
            End With
            With cbxUsuRealiza
                .ValueMember = "id"
                .DisplayMember = "AyN"
                .DataSource = modEntities.ClsEnumerados.Instancia.lst_UsuariosSucursalActivos
            End With
            ' The operation date starts at ClsMain.FechaHora, and MaxDate forbids picking a later
            ' one.
            dtpFechaHora.Value = modEntities.ClsMain.FechaHora
            dtpFechaHora.MaxDate = modEntities.ClsMain.FechaHora
            ' Called directly so that dtpFechaDiferida.Enabled matches the checkbox's initial
            ' state.
            chkFechaDiferida_CheckedChanged(Nothing, Nothing)
            dgvCheques.DataSource = bgsCheques
            ' The grid shows the same list object that the operation saves, so cheques added later
            ' appear after a ResetBindings.
            bgsCheques.DataSource = cls.BancoOperacion.lst_BancoOperacionCheque
            ' Checking this radio fires rbtCuentaOrigen_CheckedChanged, which unchecks rbtCheques
            ' and unbinds the grid.
            rbtCuentaOrigen.Checked = True
            ' Simulates a click on the deposit link, so the form opens in DEPOSITO mode with the
            ' layout built by ActivarTipo.
            lklTipo_LinkClicked(lklDeposito, Nothing)
            ' Setting the text fires txtImporte_TextChanged, which fills the projected balances
            ' for the preselected accounts.
            txtImporte.Text = "0"
            Me.txtNroReferencia.Select()
        End If
        ' chkDescubierto shares cbxCuentaOrigen's spot. It can appear only while the bank origin
        ' combo is visible, and ActivarTipo never shows that combo together with cbxCuentaOrigen.
        chkDescubierto.Location = cbxCuentaOrigen.Location
    End Sub

    ''' <summary>
    ''' Opens FrmBilletes for the bills behind a cash deposit. fdp is the payment form tied to the
    ''' selected cash account, found by the same test that MostrarBilletes uses to make this link
    ''' visible.
    ''' </summary>
    Private Sub lklBilletes_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lklBilletes.LinkClicked
        With cls.BancoOperacion
            Dim fdp = modEntities.ClsEnumerados.Instancia.Formas_Pago.Find(Function(x As forma_pago) x.cuenta_id = cbxCuentaOrigen.SelectedItem.id)
            ' The typed amount is stored before the dialog opens, so FrmBilletes receives it along
            ' with the current bill list.
            .importe = CDec(txtImporte.Text)
            Using f As Form = New FrmBilletes(fdp.Moneda, .importe, .v_lst_Billete, True, Nothing, False)
                If f.ShowDialog = DialogResult.OK Then
                    ' The dialog's Tag replaces the bill list only on OK; cancelling keeps the
                    ' earlier bills, which ValidarBilletesLinea sums.
                    .v_lst_Billete = f.Tag
                End If
            End Using
        End With
    End Sub

    ''' <summary>
    ''' Shared by the three type links. The type is the sender's name after its three-character
    ''' prefix: lklDeposito gives "DEPOSITO", lklExtraccion "EXTRACCION" and lklTransferencia
    ''' "TRANSFERENCIA". These are the exact strings that ActivarTipo and btnAceptar_Click switch
    ''' on, so renaming a link breaks the match.
    ''' </summary>
    Private Sub lklTipo_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lklExtraccion.LinkClicked, lklDeposito.LinkClicked, lklTransferencia.LinkClicked
        With cls.BancoOperacion
            ' Cheques picked under the previous type are dropped whenever the type changes.
            .lst_BancoOperacionCheque.Clear()
            .tipo = CType(sender, LinkLabel).Name.Substring(3).ToUpper
        End With
        ' Restores the label that the cheque links overwrite with the chosen cheque's number and
        ' amount.
        lblChequePropio.Text = "Cheque Propio"
        txtImporte.Enabled = True
        lklDeposito.Font = CType(IIf(sender Is lklDeposito, fuenteSel, fuenteNoSel), Font)
        lklExtraccion.Font = CType(IIf(sender Is lklExtraccion, fuenteSel, fuenteNoSel), Font)
        lklTransferencia.Font = CType(IIf(sender Is lklTransferencia, fuenteSel, fuenteNoSel), Font)
        ' LinkVisited serves as the selection flag: dgvCheques_Validating reads lklDeposito's and
        ' txtNroReferencia_Validating reads lklExtraccion's.
        lklDeposito.LinkVisited = sender Is lklDeposito
        lklExtraccion.LinkVisited = sender Is lklExtraccion
        lklTransferencia.LinkVisited = sender Is lklTransferencia
        ' Only transfers can carry a deferred date; btnAceptar_Click ignores the date while the
        ' checkbox is hidden.
        chkFechaDiferida.Visible = sender Is lklTransferencia
        dtpFechaDiferida.Visible = sender Is lklTransferencia
        ActivarTipo()
    End Sub

    ''' <summary>
    ''' Adds one or more cheques to a cheque deposit. The list passed to DlgCheque holds the cheques
    ''' already attached, meaning those with cheque_id above 0.
    ''' </summary>
    Private Sub btnBuscarCheques_Click(sender As Object, e As EventArgs) Handles btnBuscarCheques.Click
        Dim cheques = (From boc As banco_operacion_cheque In cls.BancoOperacion.lst_BancoOperacionCheque Where boc.cheque_id > 0 Select boc.Cheque).ToList
        Using frm As New DlgCheque(cheques)
        If frm.ShowDialog = DialogResult.OK Then
            With cls.BancoOperacionCheque
                ' The dialog returns in Tag either a single cheque or a sequence of them.
                If frm.Tag.GetType = GetType(cheque) Then
                    .Cheque = CType(frm.Tag, cheque)
                    .cheque_id = .Cheque.id
                    ' cls.BancoOperacionCheque is one reused template, so a Clone of it is what
                    ' goes into the list after each cheque is assigned.
                    cls.BancoOperacion.lst_BancoOperacionCheque.Add(cls.BancoOperacionCheque.Clone)
                Else
                    For Each ch As cheque In CType(frm.Tag, IEnumerable)
                        .Cheque = ch
                        .cheque_id = .Cheque.id
                        cls.BancoOperacion.lst_BancoOperacionCheque.Add(cls.BancoOperacionCheque.Clone)
                    Next
                End If
            End With
            ' Rebinding and ResetBindings make the grid show the rows just added.
            bgsCheques.DataSource = cls.BancoOperacion.lst_BancoOperacionCheque
            bgsCheques.ResetBindings(False)
            ' The amount becomes the sum of all attached cheques, so 1000 and 250.50 give 1250.50.
            ' txtImporte is disabled in cheque mode, so this is its only source there.
            txtImporte.Text = CStr(cls.BancoOperacion.lst_BancoOperacionCheque.Sum(Function(x) x.Cheque.importe))
        End If
        End Using
    End Sub

    ''' <summary>
    ''' The two radios uncheck each other by hand. On a switch between them, the uncheck fires the
    ''' other radio's handler, so both handlers run.
    ''' </summary>
    Private Sub rbtCuentaOrigen_CheckedChanged(sender As Object, e As EventArgs) Handles rbtCuentaOrigen.CheckedChanged
        If rbtCuentaOrigen.Checked Then
            rbtCheques.Checked = False
        End If
        cbxCuentaOrigen.Enabled = rbtCuentaOrigen.Checked
        ' The Validating handlers are called with fresh args only to refresh the ErrorProvider
        ' icons; their Cancel result is discarded.
        txtImporte_Validating(txtImporte, New System.ComponentModel.CancelEventArgs())
        dgvCheques_Validating(btnBuscarCheques, New System.ComponentModel.CancelEventArgs())
        btnBuscarCheques.Enabled = rbtCheques.Checked
        cbxCuentaOrigen.Enabled = rbtCuentaOrigen.Checked
        dgvCheques.Enabled = rbtCheques.Checked
        If rbtCuentaOrigen.Checked Then
            ' In account mode the grid is unbound. The cheque list itself is kept until
            ' btnAceptar_Click clears it for a deposit from an account.
            bgsCheques.DataSource = Nothing
            bgsCheques.ResetBindings(False)
        End If
    End Sub

    Private Sub rbtCheques_CheckedChanged(sender As Object, e As EventArgs) Handles rbtCheques.CheckedChanged
        If rbtCheques.Checked Then
            rbtCuentaOrigen.Checked = False
        End If
        ' The amount is editable only outside cheque mode; in cheque mode it comes from
        ' btnBuscarCheques_Click.
        txtImporte.Enabled = Not rbtCheques.Checked
        dgvCheques.Enabled = rbtCheques.Checked
        btnBuscarCheques.Enabled = rbtCheques.Checked
        txtSaldoOrigen.Enabled = Not rbtCheques.Checked
        txtImporte_Validating(txtImporte, New System.ComponentModel.CancelEventArgs())
        dgvCheques_Validating(btnBuscarCheques, New System.ComponentModel.CancelEventArgs())
        cbxCuentaOrigen.Enabled = rbtCuentaOrigen.Checked
        If rbtCheques.Checked Then
            bgsCheques.DataSource = cls.BancoOperacion.lst_BancoOperacionCheque
            bgsCheques.ResetBindings(False)
        End If
    End Sub

    Private Sub chkFechaDiferida_CheckedChanged(sender As Object, e As EventArgs) Handles chkFechaDiferida.CheckedChanged
        dtpFechaDiferida.Enabled = chkFechaDiferida.Checked
    End Sub

    ''' <summary>
    ''' Cash origin, shown only for deposits. The destination cash accounts are reloaded in the
    ''' origin's currency. MonedaOrigen is taken only while this combo is visible, which is why
    ''' ActivarTipo re-runs this handler after showing it.
    ''' </summary>
    Private Sub cbxCuentaOrigen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxCuentaOrigen.SelectedIndexChanged
        If cbxCuentaOrigen.SelectedIndex > -1 Then ' Indique la Cuenta origen
            With cbxCuentaDestino
                .ValueMember = "id"
                .DisplayMember = "descripcion"
                .DataSource = cls.CuentasEfectivo(cbxCuentaOrigen.SelectedItem.Moneda)
            End With
            If cbxCuentaOrigen.Visible Then
                cls.MonedaOrigen = cbxCuentaOrigen.SelectedItem.Moneda
            End If
            ' Recomputes the projected balances with the new origin currency.
            txtImporte_TextChanged(Nothing, Nothing)
            ' The bills link visibility is decided here, from the amount typed at that moment;
            ' editing the amount later does not refresh it.
            lklBilletes.Visible = MostrarBilletes()
        Else
            cbxCuentaDestino.DataSource = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Bill check for cash deposits in any currency other than moneda_id 1. The typed amount must
    ''' equal the sum of the bill denominations: 300 passes with bills 100, 100, 100 and fails with
    ''' 100, 100. Every other case, including no matching payment form, passes.
    ''' </summary>
    Private Function ValidarBilletesLinea() As Boolean
        If cls.BancoOperacion.tipo = "DEPOSITO" AndAlso rbtCuentaOrigen.Checked Then
            Dim fp = modEntities.ClsEnumerados.Instancia.Formas_Pago.Find(Function(x As forma_pago) x.cuenta_id = cbxCuentaOrigen.SelectedItem.id)
            If fp IsNot Nothing AndAlso (fp.tipo = "EFECTIVO" And fp.moneda_id <> 1 And txtImporte.TextLength > 0) Then
                Return CDbl(txtImporte.Text) = cls.BancoOperacion.v_lst_Billete.Sum(Function(x) x.denominacion)
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Same payment-form test as ValidarBilletesLinea, without the type and radio checks; no
    ''' selection or no matching payment form hides the link.
    ''' </summary>
    Private Function MostrarBilletes() As Boolean
        If cbxCuentaOrigen.SelectedItem IsNot Nothing Then
            Dim fp = modEntities.ClsEnumerados.Instancia.Formas_Pago.Find(Function(x As forma_pago) x.cuenta_id = cbxCuentaOrigen.SelectedItem.id)
            If fp IsNot Nothing Then
                Return (fp.tipo = "EFECTIVO" And fp.moneda_id <> 1 And txtImporte.TextLength > 0)
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Bank origin, used by extractions and transfers. cbxCuentaDestino is reloaded with the cash
    ''' accounts in the bank account's currency. A SelectedValue of 0 or less clears that list
    ''' instead.
    ''' </summary>
    Private Sub cbxBancoCuentaOrigen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxBancoCuentaOrigen.SelectedIndexChanged
        If cbxBancoCuentaOrigen.SelectedValue > 0 Then ' Indique la Cuenta origen
            With cbxCuentaDestino
                .ValueMember = "id"
                .DisplayMember = "descripcion"
                .DataSource = cls.CuentasEfectivo(CType(cbxBancoCuentaOrigen.SelectedItem, banco_sucursal_cuenta).Moneda)
            End With
            ' As with the cash origin, the currency is stored only while the combo is visible;
            ' ActivarTipo calls this handler again after showing the combo for extractions.
            If cbxBancoCuentaOrigen.Visible Then
                cls.MonedaOrigen = CType(cbxBancoCuentaOrigen.SelectedItem, banco_sucursal_cuenta).Moneda
            End If
            txtImporte_TextChanged(Nothing, Nothing)
        Else
            cbxCuentaDestino.DataSource = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The destination bank account, used by deposits and transfers, sets MonedaDestino; while
    ''' hidden, it leaves whatever currency cbxCuentaDestino set.
    ''' </summary>
    Private Sub cbxBancoCuentaDestino_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxBancoCuentaDestino.SelectedIndexChanged
        If cbxBancoCuentaDestino.Visible Then
            cls.MonedaDestino = CType(cbxBancoCuentaDestino.SelectedItem, banco_sucursal_cuenta).Moneda
            txtImporte_TextChanged(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Cash destination for extractions. A null SelectedItem, as right after its DataSource is
    ''' cleared, leaves MonedaDestino unchanged.
    ''' </summary>
    Private Sub cbxCuentaDestino_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxCuentaDestino.SelectedIndexChanged
        If cbxCuentaDestino.Visible Then
            If cbxCuentaDestino.SelectedItem IsNot Nothing Then
                cls.MonedaDestino = CType(cbxCuentaDestino.SelectedItem, cuenta).Moneda
                txtImporte_TextChanged(Nothing, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recomputes txtSaldoOrigen and txtSaldoDestino from the typed amount. txtImporte_Validating
    ''' and chkDescubierto_CheckedChanged read txtSaldoOrigen afterwards, so this must run after
    ''' every change of amount or account.
    ''' </summary>
    Private Sub txtImporte_TextChanged(sender As Object, e As EventArgs) Handles txtImporte.TextChanged
        Dim importe As Decimal = 0
        ' Any change of amount withdraws an earlier overdraft approval, so a new amount must be
        ' approved again.
        chkDescubierto.Checked = False
        ' Empty or non-numeric text counts as 0.
        If IsNumeric(txtImporte.Text) Then
            importe = CDec(txtImporte.Text)
        End If
        ' The bank origin is used when visible, otherwise the cash origin. An origin balance of
        ' 1000 with an amount of 250.50 shows 749.50.
        If cbxBancoCuentaOrigen.Visible Then
            If cbxBancoCuentaOrigen.SelectedValue > 0 Then
                Dim bsc As banco_sucursal_cuenta = cbxBancoCuentaOrigen.SelectedItem
                txtSaldoOrigen.Text = CStr(Math.Round(bsc.v_saldo - importe, 2))
            End If
        ElseIf cbxCuentaOrigen.Visible Then
            If cbxCuentaOrigen.SelectedItem IsNot Nothing Then
                txtSaldoOrigen.Text = Math.Round(cbxCuentaOrigen.SelectedItem.v_saldo - importe, 2)
            End If
        End If
        If cbxBancoCuentaDestino.Visible Then
            If cbxBancoCuentaDestino.SelectedValue > 0 Then
                Dim bsc As banco_sucursal_cuenta = cbxBancoCuentaDestino.SelectedItem
                ' The amount is converted with MonedaOrigen.Cotizar and then
                ' MonedaDestino.CotizarDePeso, rounded to 2 decimals, and added to the destination
                ' balance. Both currencies must already have been set by the combo handlers.
                txtSaldoDestino.Text = CStr(Math.Round(bsc.v_saldo + Math.Round(cls.MonedaDestino.CotizarDePeso(cls.MonedaOrigen.Cotizar(importe)), 2), 2))
            End If
        ElseIf cbxCuentaDestino.Visible Then
            If cbxCuentaDestino.SelectedItem IsNot Nothing Then
                Dim c As cuenta = cbxCuentaDestino.SelectedItem
                txtSaldoDestino.Text = CStr(Math.Round(c.v_saldo + Math.Round(cls.MonedaDestino.CotizarDePeso(cls.MonedaOrigen.Cotizar(importe)), 2), 2))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Selects the bank account as the extraction source. The three LinkVisited flags act as one
    ''' three-way choice that ActivarTipo and btnAceptar_Click read.
    ''' </summary>
    Private Sub lklOrigen_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lklOrigen.LinkClicked
        lklOrigen.LinkVisited = True
        lklChequePropio.LinkVisited = False
        lklChequeTercero.LinkVisited = False
        ActivarTipo()
    End Sub

    ''' <summary>
    ''' Records an own cheque as the extraction source. ActivarTipo runs first, so txtImporte is
    ''' already disabled when the dialog returns.
    ''' </summary>
    Private Sub lklCheque_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lklChequePropio.LinkClicked
        lklChequePropio.LinkVisited = True
        lklChequeTercero.LinkVisited = False
        lklOrigen.LinkVisited = False
        ActivarTipo()
        Using frm As New FrmCheque(0, True, modEntities.ClsVariablesSesion.Instancia)
        If frm.ShowDialog = DialogResult.OK Then
            Dim boc As New banco_operacion_cheque
            boc.Cheque = frm.Tag
            ' Setting the text fires TextChanged, so the balances are recomputed before
            ' validation.
            txtImporte.Text = CStr(boc.Cheque.importe)
            ' Passing Nothing as the event args works only because ActivarTipo has just disabled
            ' txtImporte, so the branches that set e.Cancel are not reached.
            txtImporte_Validating(Nothing, Nothing)
            lblChequePropio.Text = "Cheque Propio Nro:" & boc.Cheque.nro_cheque & " por " & CStr(boc.Cheque.importe)
            ' An extraction by cheque carries exactly one cheque: the list is replaced, not
            ' appended to.
            cls.BancoOperacion.lst_BancoOperacionCheque.Clear()
            cls.BancoOperacion.lst_BancoOperacionCheque.Add(boc)
        End If
        End Using
    End Sub

    ''' <summary>
    ''' Same as lklCheque_LinkClicked for a third-party cheque picked in DlgCheque, which receives
    ''' the currently attached cheques before the list is replaced.
    ''' </summary>
    Private Sub lklChequeTercero_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lklChequeTercero.LinkClicked
        lklChequeTercero.LinkVisited = True
        lklChequePropio.LinkVisited = False
        lklOrigen.LinkVisited = False
        ActivarTipo()
        Dim cheques = (From boc As banco_operacion_cheque In cls.BancoOperacion.lst_BancoOperacionCheque Where boc.cheque_id > 0 Select boc.Cheque).ToList
        Using frm As New DlgCheque(cheques)
        If frm.ShowDialog = DialogResult.OK Then
            Dim boc As New banco_operacion_cheque
            boc.Cheque = frm.Tag
            txtImporte.Text = CStr(boc.Cheque.importe)
            txtImporte_Validating(Nothing, Nothing)
            lblChequePropio.Text = "Cheque Tercero Nro:" & boc.Cheque.nro_cheque & " por " & CStr(boc.Cheque.importe)
            cls.BancoOperacion.lst_BancoOperacionCheque.Clear()
            cls.BancoOperacion.lst_BancoOperacionCheque.Add(boc)
        End If
        End Using
    End Sub

    ''' <summary>
    ''' Rebuilds the layout for the current tipo: it hides the type-dependent controls, then shows
    ''' the ones that the type, and for extractions the chosen source, need.
    ''' </summary>
    Private Sub ActivarTipo()
        txtNroReferencia.Visible = True
        txtSaldoOrigen.Visible = True
        Label7.Visible = True
        lklChequePropio.Visible = False
        lklChequeTercero.Visible = False
        lblImporte.Visible = False
        lblChequePropio.Visible = False
        cbxBancoCuentaOrigen.Visible = False
        cbxBancoCuentaDestino.Visible = False
        lblBancoCuentaOrigen.Visible = False
        lblCuentaDestino.Visible = False
        cbxCuentaDestino.Visible = False
        rbtCuentaOrigen.Visible = False
        cbxCuentaOrigen.Visible = False
        Select Case cls.BancoOperacion.tipo
            Case "DEPOSITO"
                ' Only deposits use the lower panel. The form grows or shrinks by
                ' SplitterDistance, and the Collapsed checks keep the resize from being applied
                ' twice.
                If spcAbajo.Panel1Collapsed Then
                    spcAbajo.Panel1Collapsed = False
                    Me.Height += spcAbajo.SplitterDistance
                End If
                rbtCuentaOrigen.Visible = True
                cbxCuentaOrigen.Visible = True
                lblBancoCuentaDestino.Visible = True
                cbxBancoCuentaDestino.Visible = True
                ' Re-run now that cbxCuentaOrigen is visible, so MonedaOrigen and the destination
                ' list follow the origin.
                cbxCuentaOrigen_SelectedIndexChanged(Nothing, Nothing)
            Case "EXTRACCION"
                If Not spcAbajo.Panel1Collapsed Then
                    Me.Height -= spcAbajo.SplitterDistance
                    spcAbajo.Panel1Collapsed = True
                End If
                lblCuentaDestino.Visible = True
                cbxCuentaDestino.Visible = True
                lklChequePropio.Visible = True
                lklChequeTercero.Visible = True
                ' Until a source link is chosen, neither the bank origin nor the cheque controls
                ' appear.
                If lklOrigen.LinkVisited Then
                    txtImporte.Enabled = True
                    lblBancoCuentaOrigen.Visible = True
                    cbxBancoCuentaOrigen.Visible = True
                    cbxBancoCuentaOrigen_SelectedIndexChanged(Nothing, Nothing)
                End If
                ' Cheque source: the amount is taken from the cheque, and the reference is cleared
                ' and hidden; txtNroReferencia_Validating does not require a reference for
                ' extractions.
                If lklChequePropio.LinkVisited Or lklChequeTercero.LinkVisited Then
                    txtImporte.Enabled = False
                    lblImporte.Visible = True
                    lblChequePropio.Visible = True
                    txtNroReferencia.Text = ""
                    txtNroReferencia.Visible = False
                    txtSaldoOrigen.Visible = False
                    Label7.Visible = False
                End If
            ' Transfers show both bank account combos. Their handlers are not re-run here, so the
            ' currencies come from the last selection events.
            Case "TRANSFERENCIA"
                If Not spcAbajo.Panel1Collapsed Then
                    Me.Height -= spcAbajo.SplitterDistance
                    spcAbajo.Panel1Collapsed = True
                End If
                lblBancoCuentaOrigen.Visible = True
                cbxBancoCuentaOrigen.Visible = True
                lblBancoCuentaDestino.Visible = True
                cbxBancoCuentaDestino.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Each keystroke is replaced by what contDecimal returns for it, called with 2 as its decimal
    ''' argument.
    ''' </summary>
    Private Sub txtImporte_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtImporte.KeyPress
        e.KeyChar = contDecimal(txtImporte, e.KeyChar, False, 2)
    End Sub

    ''' <summary>
    ''' An empty box becomes "0", which an enabled box rejects as a missing amount. A non-zero
    ''' amount needs a non-negative projected origin balance or an overdraft approved through
    ''' chkDescubierto. For example, a balance of 100 with an amount of 150 projects -50, so
    ''' Descubierto decides whether the checkbox may appear.
    ''' </summary>
    Private Sub txtImporte_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtImporte.Validating
        ' Hidden first; Descubierto shows it again only when the balance falls short and an active
        ' agreement exists.
        chkDescubierto.Visible = False
        If txtImporte.TextLength = 0 Then
            txtImporte.Text = "0"
        End If
        ' A disabled amount, as in cheque modes, is never flagged.
        If txtImporte.Enabled Then
            If txtImporte.Text <> "0" Then
                ' A non-numeric projected balance, as when no origin is selected, counts as
                ' insufficient.
                If IsNumeric(txtSaldoOrigen.Text) AndAlso CDbl(txtSaldoOrigen.Text) >= 0 Then
                    ErrorProvider1.SetError(txtImporte, Nothing)
                Else
                    Descubierto()
                    If chkDescubierto.Checked = False Then
                        ErrorProvider1.SetError(txtImporte, "El saldo no es suficiente")
                        e.Cancel = True
                    Else
                        ErrorProvider1.SetError(txtImporte, Nothing)
                    End If
                End If
            Else
                ErrorProvider1.SetError(txtImporte, "Indique el importe")
                e.Cancel = True
            End If
        Else
            ErrorProvider1.SetError(txtImporte, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Hidden combos are skipped, so only the accounts used by the current type must be chosen.
    ''' </summary>
    Private Sub cbx_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbxCuentaOrigen.Validating, cbxCuentaDestino.Validating _
        , cbxBancoCuentaOrigen.Validating, cbxBancoCuentaDestino.Validating
        With CType(sender, ComboBox)
            If .Visible Then
                If .SelectedItem Is Nothing Then
                    ErrorProvider1.SetError(sender, "Indique el dato")
                    e.Cancel = True
                Else
                    ErrorProvider1.SetError(sender, Nothing)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Cheques are required only for a deposit in cheque mode; the deposit test uses the
    ''' LinkVisited flag set by lklTipo_LinkClicked.
    ''' </summary>
    Private Sub dgvCheques_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles dgvCheques.Validating
        If lklDeposito.LinkVisited And rbtCheques.Checked Then
            If cls.BancoOperacion.lst_BancoOperacionCheque.Count > 0 Then
                ErrorProvider1.SetError(btnBuscarCheques, Nothing)
            Else
                ErrorProvider1.SetError(btnBuscarCheques, "Indique los cheques")
                e.Cancel = True
            End If
        Else
            ErrorProvider1.SetError(btnBuscarCheques, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' No handler here leaves both cheque links visited at once, so the part in parentheses holds
    ''' and a reference is required exactly when the operation is not an extraction.
    ''' </summary>
    Private Sub txtNroReferencia_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtNroReferencia.Validating
        If Not lklExtraccion.LinkVisited And (Not lklChequePropio.LinkVisited Or Not lklChequeTercero.LinkVisited) Then
            If txtNroReferencia.Text.Trim.Length = 0 Then
                ErrorProvider1.SetError(sender, "Indique el nro de comprobante.")
                e.Cancel = True
            Else
                ErrorProvider1.SetError(sender, Nothing)
            End If
        Else
            ErrorProvider1.SetError(sender, Nothing)
        End If
    End Sub

    Private Sub cbxUsuRealiza_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbxUsuRealiza.Validating
        If cbxUsuRealiza.SelectedItem Is Nothing Then
            ErrorProvider1.SetError(sender, "Indique el usuario")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(sender, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Fails only where ValidarBilletesLinea finds that the bills do not add up to the amount.
    ''' </summary>
    Private Sub lklBilletes_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles lklBilletes.Validating
        If Not ValidarBilletesLinea() Then
            ErrorProvider1.SetError(lklBilletes, "Ingrese los billetes, correspondientes")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(lklBilletes, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Shows the overdraft checkbox only for a visible bank origin with an agreement whose vVigente
    ''' is true. Otherwise it hides and unchecks the box, which can fire
    ''' chkDescubierto_CheckedChanged.
    ''' </summary>
    Private Sub Descubierto()
        Dim bsc = DirectCast(cbxBancoCuentaOrigen.SelectedItem, banco_sucursal_cuenta)
        If cbxBancoCuentaOrigen.Visible AndAlso bsc.lstBancoCuentaAcuerdo.Exists(Function(x As banco_cuenta_acuerdo) x.vVigente) Then
            chkDescubierto.Visible = True
        Else
            chkDescubierto.Visible = False
            chkDescubierto.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Approves an overdraft. The shortfall is the negated projected balance, compared with the
    ''' active agreement's tope and tope_excedente. With a tope of 1000 and a tope_excedente of
    ''' 1500, a balance of -800 needs the basic permission, -1200 needs the excedente permission,
    ''' and -2000 is refused.
    ''' </summary>
    Private Sub chkDescubierto_CheckedChanged(sender As Object, e As EventArgs) Handles chkDescubierto.CheckedChanged
        ErrorProvider1.SetError(chkDescubierto, Nothing)
        If chkDescubierto.Checked Then
            ' Obtener el acuerdo
            Dim ba As banco_cuenta_acuerdo = DirectCast(cbxBancoCuentaOrigen.SelectedItem, banco_sucursal_cuenta).lstBancoCuentaAcuerdo.Find(Function(x As banco_cuenta_acuerdo) x.vVigente)
            If ba IsNot Nothing Then
                Dim v_saldoNeg = CDec(txtSaldoOrigen.Text)
                If v_saldoNeg <= 0 Then
                    v_saldoNeg *= -1
                    If (v_saldoNeg <= ba.tope) Then
                        Using fad As New modPermisos.FrmAutorizar(modEntities.ClsVariablesSesion.Instancia, "OPERACION BANCARIA AL DESCUBIERTO", "")
                        ' A user who already holds the permission passes silently; otherwise
                        ' FrmAutorizar asks for it, and any result but OK unchecks the box.
                        If usuario_autorizado.EstaAutorizado("OPERACION BANCARIA AL DESCUBIERTO", "Permite realizar una operación bancaria al descubierto hasta el tope permitido, si existe un acuerdo con el banco.", 0) Then
                            ' no hago nada si está autorizado
                        Else
                            If fad.ShowDialog = Windows.Forms.DialogResult.OK Then
                                ' si el usuario introduce el password y está autorizado
                            Else
                                chkDescubierto.Checked = False
                            End If
                        End If
                        End Using
                    ElseIf v_saldoNeg > ba.tope And v_saldoNeg <= ba.tope_excedente Then
                        Using fad As New modPermisos.FrmAutorizar(modEntities.ClsVariablesSesion.Instancia, "OPERACION BANCARIA AL DESCUBIERTO EXCEDENTE", "")
                        If usuario_autorizado.EstaAutorizado("OPERACION BANCARIA AL DESCUBIERTO EXCEDENTE", "Permite realizar una operación bancaria al descubierto hasta el tope permitido, si existe un acuerdo con el banco.", 0) Then
                            ' no hago nada si está autorizado
                        Else
                            If fad.ShowDialog = Windows.Forms.DialogResult.OK Then
                                ' si el usuario introduce el password y está autorizado
                            Else
                                chkDescubierto.Checked = False
                            End If
                        End If
                        End Using
                    ElseIf v_saldoNeg > ba.tope_excedente Then
                        ' Unchecking re-enters this handler, which clears the error first, so the
                        ' error is set afterwards in order to survive.
                        chkDescubierto.Checked = False
                        ErrorProvider1.SetError(chkDescubierto, "No se pueden hacer operaciones al descubierto mayores a " & String.Format("{0:c}", ba.tope_excedente))
                    End If
                End If
            End If
            ' Re-validates the amount so its error icon follows the checkbox: the error clears
            ' when approved and returns when the box was unchecked above.
            txtImporte_Validating(txtImporte, New System.ComponentModel.CancelEventArgs())
        End If
    End Sub

    ''' <summary>
    ''' ValidateChildren runs the Validating handlers above. Only if none cancels and the user
    ''' confirms (No is the default) are the form values copied into BancoOperacion.
    ''' </summary>
    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        If ValidateChildren Then
            If MessageBox.Show("¿Desea guardar la operación bancaria?", "Confirmar " & cls.BancoOperacion.tipo.ToLower, MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                With cls.BancoOperacion
                    .nro_referencia = txtNroReferencia.Text
                    .fechahora = dtpFechaHora.Value
                    ' Without a visible, checked deferred date, the fixed date 1900-01-01 is
                    ' stored, converted from the string through IIf's late-bound result.
                    .fecha_diferida = IIf(chkFechaDiferida.Visible AndAlso chkFechaDiferida.Checked, dtpFechaDiferida.Value, "1900-01-01 00:00:00")
                    .importe = CDec(txtImporte.Text)
                    .usuario_realiza_id = cbxUsuRealiza.SelectedValue
                    .observacion = txtObservaciones.Text
                    Select Case .tipo
                        Case "DEPOSITO"
                            ' A deposit from an account drops the cheques. A cheque deposit takes
                            ' cuenta_id from the first payment form of type CHEQUE TERCERO or
                            ' E-CHEQ CHEQUE TERCERO; if there is none, cuenta_id stays as it was.
                            If rbtCuentaOrigen.Checked Then
                                .cuenta_id = cbxCuentaOrigen.SelectedItem.id
                                .lst_BancoOperacionCheque.Clear()
                            Else
                                Dim fp = modEntities.ClsEnumerados.Instancia.Formas_Pago.Find(Function(x As forma_pago) x.tipo = "CHEQUE TERCERO" OrElse x.tipo = "E-CHEQ CHEQUE TERCERO")
                                If fp IsNot Nothing Then
                                    .cuenta_id = fp.cuenta_id
                                End If
                            End If
                            .banco_sucursal_cuenta_destino_id = cbxBancoCuentaDestino.SelectedValue
                        Case "EXTRACCION"
                            .cuenta_id = cbxCuentaDestino.SelectedItem.id
                            ' The extraction source is the bank account combo when lklOrigen is
                            ' chosen, otherwise the bank account of the single attached cheque.
                            If lklOrigen.LinkVisited Then
                                .banco_sucursal_cuenta_origen_id = cbxBancoCuentaOrigen.SelectedValue
                                .lst_BancoOperacionCheque.Clear()
                            ElseIf .lst_BancoOperacionCheque.Count > 0 Then
                                .banco_sucursal_cuenta_origen_id = .lst_BancoOperacionCheque.First.Cheque.banco_sucursal_cuenta_id
                            End If
                        ' Transfers move money between two bank accounts and carry no cheques.
                        Case "TRANSFERENCIA"
                            .banco_sucursal_cuenta_origen_id = cbxBancoCuentaOrigen.SelectedValue
                            .banco_sucursal_cuenta_destino_id = cbxBancoCuentaDestino.SelectedValue
                            .lst_BancoOperacionCheque.Clear()
                    End Select
                End With
                ' Success is recorded in b so that the report and Close run outside the Try; an
                ' error there cannot reach Rollback after Commit.
                Dim b As Boolean = False
                cls.IniciarTrn()
                Try
                    cls.PersistirBancoOperacion()
                    cls.gettrn.Commit()
                    b = True
                Catch ex As Exception
                    ' Rollback discards the writes made so far, and the grid is rebound to show
                    ' the cheque list as it stands after the failed attempt.
                    cls.gettrn.Rollback()
                    MessageBox.Show("Ha ocurrido un error al intentar guardar los datos." & vbNewLine & vbNewLine & ex.Message)
                    bgsCheques.DataSource = cls.BancoOperacion.lst_BancoOperacionCheque
                    bgsCheques.ResetBindings(False)
                End Try
                If b Then
                    MessageBox.Show("La operación se ha realizado con éxito.", "Éxito")
                    ' The report window is shown without an owner just before this form closes.
                    Dim fr As New modReportes.FrmConsultaReports
                    Dim crp As New modReportes.rptBancoOperacion(modEntities.ClsVariablesSesion.Instancia)
                    crp.CargarDatos(cls.BancoOperacion)
                    fr.ReportViewer1.Report = crp
                    fr.ReportViewer1.RefreshReport()
                    fr.Show()
                    Me.Close()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' No is the default button, so pressing Enter does not discard the operation.
    ''' </summary>
    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        If MessageBox.Show("¿Está seguro que desea salir?", "Salir", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            Me.Close()
        End If
    End Sub


End Class
