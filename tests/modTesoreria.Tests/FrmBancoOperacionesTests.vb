Imports modEntities
Imports Xunit

Public Class FrmBancoOperacionesTests
    Inherits Base

    ''' <summary>
    ''' Selects the tab whose Tag equals the given operation name, so tests depend on Tag values
    ''' rather than visible captions; First throws if no tab carries that tag.
    ''' </summary>
    Private Function Abrir(tab As String) As FrmBancoOperaciones
        Dim frm = Dialogos.Abrir(New FrmBancoOperaciones(Sesion))
        frm.tbcOperaciones.SelectedTab = frm.tbcOperaciones.TabPages.Cast(Of TabPage).First(Function(t) CStr(t.Tag) = tab)
        ' Lets the tab change be processed before the test touches the controls of the newly shown
        ' page.
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>
    ''' Shared save path for every operation test: it confirms, checks the success text, closes any
    ''' report windows the save opened, and returns the newest banco_operacion so callers can assert
    ''' on it.
    ''' </summary>
    Private Shared Function Guardar(frm As FrmBancoOperaciones) As banco_operacion
        ' The scope answers Yes to the confirmation and OK to the result message, in that order;
        ' the last recorded message must contain "éxito" or the save is treated as failed.
        Using d As New Dialogos(DialogResult.Yes, DialogResult.OK)
            frm.btnAceptar.PerformClick()
            Assert.Contains("éxito", d.Mensajes.Last())
        End Using
        CerrarReportes()
        Return UltimaOperacion()
    End Function

    ''' <summary>Adds the notes in FrmBilletes: each one denomination and serial.</summary>
    Private Shared Sub CargarNotas(f As FrmBilletes, denominacion As String, ParamArray series As String())
        ' Each serial is entered with the same denomination and added separately, so three serials
        ' of "100" make 300 in notes.
        For Each s In series
            f.txtDenominacion.Text = denominacion
            f.txtNroSerie.Text = s
            f.btnAgregarBill.PerformClick()
        Next
    End Sub

    <Fact>
    Public Sub DepositoDeDolaresConSusBilletes()
        Dim bsc = CuentaBancaria(2)
        ' Opens cash account 11103 with 1000 so a 300 deposit has funds; the balance read
        ' afterwards is the baseline for the final check.
        AperturaEfectivo(11103, 2, 1000)
        Dim caja = Saldo(11103)
        Dim s1 = Unico("A"), s2 = Unico("B"), s3 = Unico("C")
        Dim frm = Abrir("DEPOSITO")
        ElegirId(frm.cbxDepCuentaOrigen, 11103)
        frm.cbxDepBancoCuentaDestino.SelectedValue = bsc.id
        frm.txtDepImporte.Text = "300"
        frm.txtNroReferencia.Text = "DEP-USD"
        ' The banknote link shows for this cash account, and the save below must fail until notes
        ' are supplied.
        Assert.True(frm.lklDepBilletes.Visible)
        ' Without its banknotes foreign cash is refused.
        Dim antes = Valor("SELECT COUNT(*) FROM banco_operacion")
        frm.btnAceptar.PerformClick()
        ' The row count is taken before and after, so the refusal must leave banco_operacion
        ' untouched.
        Assert.Equal("Ingrese los billetes, correspondientes", frm.ErrorProvider1.GetError(frm.lklDepBilletes))
        Assert.Equal(antes, Valor("SELECT COUNT(*) FROM banco_operacion"))
        ' FrmBilletes keeps the dialog open while the notes do not add up to the amount.
        Using New Dialogos(New Action(Of Form)(Sub(f)
                               Dim fb = CType(f, FrmBilletes)
                               ' Two notes of 100 give 200 against an amount of 300, so Aceptar
                               ' must keep FrmBilletes open and flag lblDiferencia.
                               CargarNotas(fb, "100", s1, s2)
                               fb.btnAceptar.PerformClick()
                               Assert.Equal("Los billetes indicados no coinciden con el importe.", fb.ErrorProvider1.GetError(fb.lblDiferencia))
                               ' A third note brings the total to 300, matching the amount, so
                               ' this Aceptar closes the dialog.
                               CargarNotas(fb, "100", s3)
                               fb.btnAceptar.PerformClick()
                           End Sub))
            Clic(frm.lklDepBilletes)
        End Using
        Dim bo = Guardar(frm)
        Assert.Equal("DEPOSITO", bo.tipo)
        Assert.Equal(300D, bo.importe)
        ' Balanceado checks that the journal entries of the process balance; the bank account
        ' gains 300 and cash 11103 loses the same 300.
        Assert.True(Balanceado(bo.proceso_id))
        Assert.Equal(300D, Saldo(bsc.cuenta_id))
        Assert.Equal(caja - 300D, Saldo(11103))
        ' All three serials must be recorded as EGRESO banknote movements of the same process,
        ' with the serials' uniqueness from Unico keeping other runs out of the count.
        Assert.Equal(3L, Valor("SELECT COUNT(*) FROM billete_movimiento m JOIN billete b ON b.id = m.billete_id WHERE m.proceso_id = @p0 AND m.tipo = 'EGRESO' AND b.nro_serie IN (@p1, @p2, @p3)", bo.proceso_id, s1, s2, s3))
    End Sub

    <Fact>
    Public Sub ExtraccionConChequePropioNuevo()
        Dim bsc = CuentaBancaria(1, 10000)
        ' A prior own cheque numbered 500 on this account is what makes 501 the expected
        ' suggestion.
        Dim anterior As New cheque With {.nro_cheque = "500", .importe = 1, .pertenece = "PROPIO", .banco_sucursal_cuenta_id = bsc.id}
        anterior.Insert(Sesion.getConn, Nothing)
        Dim caja = Saldo(11101)
        Dim frm = Abrir("EXTRACCION")
        Dim sugerido As String = Nothing
        frm.rbtExtChequePropio.Checked = True
        Using New Dialogos(New Action(Of Form)(Sub(f)
                                                   Dim fc = CType(f, FrmCheque)
                                                   fc.cbxCuenta.SelectedValue = bsc.id
                                                   sugerido = fc.txtNroCheque.Text
                                                   fc.txtImporte.Text = "2500"
                                                   fc.btnAceptar.PerformClick()
                                               End Sub))
            ' Loading the cheque fills the extraction: its account becomes the origin and its 2500
            ' becomes the amount, with no origin combo set by the test.
            frm.btnExtCargarCheque.PerformClick()
        End Using
        ' FrmCheque offers the next free number of the account.
        Assert.Equal("501", sugerido)
        Assert.Equal("2500", frm.txtExtImporte.Text)
        ElegirId(frm.cbxExtCuentaDestino, 11101)
        Dim bo = Guardar(frm)
        Assert.Equal("EXTRACCION", bo.tipo)
        Assert.Equal(bsc.id, bo.banco_sucursal_cuenta_origen_id)
        Dim chId = CInt(Valor("SELECT id FROM cheque WHERE pertenece = 'PROPIO' AND nro_cheque = '501' AND banco_sucursal_cuenta_id = @p0 AND importe = 2500", bsc.id))
        ' The cheque must have an EGRESO movement tied to this operation and carrying a journal
        ' entry id above zero.
        Assert.NotNull(Valor("SELECT 1 FROM cheque_movimiento m JOIN movimiento_estado e ON e.id = m.movimiento_estado_id WHERE m.cheque_id = @p0 AND m.banco_operacion_id = @p1 AND e.efecto = 'EGRESO' AND m.libro_diario_id > 0", chId, bo.id))
        Assert.True(Balanceado(bo.proceso_id))
        ' 10000 minus the 2500 cheque leaves 7500 in the bank; cash 11101 rises by 2500.
        Assert.Equal(7500D, Saldo(bsc.cuenta_id))
        Assert.Equal(caja + 2500D, Saldo(11101))
    End Sub

    <Fact>
    Public Sub ExtraccionSinSaldoNiAcuerdoSeRechaza()
        ' Balance 300 with no agreement arguments: a 500 withdrawal exceeds the funds, and the
        ' overdraft check box stays hidden because there is nothing to overdraw against.
        Dim bsc = CuentaBancaria(1, 300)
        Dim antes = Valor("SELECT COUNT(*) FROM banco_operacion")
        Dim frm = Abrir("EXTRACCION")
        frm.cbxExtBancoCuentaOrigen.SelectedValue = bsc.id
        ElegirId(frm.cbxExtCuentaDestino, 11101)
        frm.txtExtImporte.Text = "500"
        frm.txtNroReferencia.Text = "EXT-SIN-SALDO"
        frm.btnAceptar.PerformClick()
        Assert.Equal("El saldo no es suficiente", frm.ErrorProvider1.GetError(frm.txtExtImporte))
        Assert.False(frm.chkExtDescubierto.Visible)
        Assert.Equal(antes, Valor("SELECT COUNT(*) FROM banco_operacion"))
        frm.Close()
    End Sub

    ''' <summary>Beyond the tope, within the excedente: a user who holds that right authorises it (FrmAutorizar).</summary>
    <Fact>
    Public Sub ExtraccionAlDescubiertoAutorizadaPorOtroUsuario()
        Const permiso = "OPERACION BANCARIA AL DESCUBIERTO EXCEDENTE"
        ' Balance 500, then 100 and 1000, which the summary calls the tope and the excedente;
        ' withdrawing 700 leaves -200, past 100 but inside 1000.
        Dim bsc = CuentaBancaria(1, 500, 100, 1000)
        Dim login = Unico("SUP").Replace(" ", "")
        Dim supervisor As New usuario With {.usuario = login, .apellido = "SUPERVISOR", .nombre = login}
        supervisor.Insert(Sesion.getConn, Nothing)
        Valor("INSERT INTO usuario_autorizado (usuario_id, permiso) VALUES (@p0, @p1)", supervisor.id, permiso)
        ' User id 1 loses the permission so the authorisation has to come from the supervisor; the
        ' Finally block restores it with INSERT IGNORE so a repeated run adds no duplicate.
        Valor("DELETE FROM usuario_autorizado WHERE usuario_id = 1 AND permiso = @p0", permiso)
        Try
            Dim frm = Abrir("EXTRACCION")
            frm.cbxExtBancoCuentaOrigen.SelectedValue = bsc.id
            ElegirId(frm.cbxExtCuentaDestino, 11101)
            frm.txtExtImporte.Text = "700"
            frm.txtNroReferencia.Text = "EXT-DESC"
            frm.btnAceptar.PerformClick()
            ' The first save attempt only reveals the overdraft check box; ticking it is what
            ' opens FrmAutorizar.
            Assert.True(frm.chkExtDescubierto.Visible)
            Using New Dialogos(New Action(Of Form)(Sub(f)
                                                       Assert.IsType(Of modPermisos.FrmAutorizar)(f)
                                                       ' The dialog is driven through its first ComboBox,
                                                       ' TextBox and the button captioned Aceptar, with the
                                                       ' supervisor's login typed into the text box.
                                                       ElegirId(Buscar(Of ComboBox)(f), supervisor.id)
                                                       Buscar(Of TextBox)(f).Text = login
                                                       Buscar(Of Button)(f, "Aceptar").PerformClick()
                                                   End Sub))
                frm.chkExtDescubierto.Checked = True
            End Using
            Assert.True(frm.chkExtDescubierto.Checked)
            Dim bo = Guardar(frm)
            Assert.Equal("EXT-DESC", bo.nro_referencia)
            Assert.True(Balanceado(bo.proceso_id))
            ' 500 minus 700 gives the expected -200 on the bank account.
            Assert.Equal(-200D, Saldo(bsc.cuenta_id))
        Finally
            Valor("INSERT IGNORE INTO usuario_autorizado (usuario_id, permiso) VALUES (1, @p0)", permiso)
        End Try
    End Sub

    <Fact>
    Public Sub TransferenciaEntreCuentasConFechaDiferida()
        Dim a = CuentaBancaria(1, 5000)
        Dim b = CuentaBancaria(1)
        Dim frm = Abrir("TRANSFERENCIA")
        frm.cbxTranBancoCuentaOrigen.SelectedValue = a.id
        ' Origin and destination are first set to the same account to trigger the validation error
        ' on the destination.
        frm.cbxTranBancoCuentaDestino.SelectedValue = a.id
        frm.txtTranImporte.Text = "1200"
        frm.txtNroReferencia.Text = "TRF-1"
        frm.btnAceptar.PerformClick()
        Assert.Equal("La cuenta destino debe ser distinta de la de origen", frm.ErrorProvider1.GetError(frm.cbxTranBancoCuentaDestino))
        frm.cbxTranBancoCuentaDestino.SelectedValue = b.id
        Dim diferida = ClsMain.FechaHoy.AddDays(10)
        frm.chkTranFechaDiferida.Checked = True
        frm.dtpTranFechaDiferida.Value = diferida
        Dim bo = Guardar(frm)
        Assert.Equal("TRANSFERENCIA", bo.tipo)
        ' Only the date part is compared, so any time of day stored with fecha_diferida is
        ' ignored.
        Assert.Equal(diferida, bo.fecha_diferida.Date)
        Assert.True(Balanceado(bo.proceso_id))
        ' Every journal line of the process must fall due on the deferred date, not just the
        ' operation itself.
        Assert.True(libro_diario.FillListByProceso(bo.proceso_id, Sesion.getConn).All(Function(l) l.vencimiento.Date = diferida))
        ' 5000 minus 1200 leaves 3800 in A; B, created without a balance, ends at 1200.
        Assert.Equal(3800D, Saldo(a.cuenta_id))
        Assert.Equal(1200D, Saldo(b.cuenta_id))
    End Sub

    <Fact>
    Public Sub CobroDeChequeDeTerceroEnEfectivo()
        Dim ch = ChequeTercero(800)
        Dim caja = Saldo(11101)
        Dim valores = Saldo(11104)
        Dim frm = Abrir("COBRO")
        ' The search dialog is answered by picking the row with this cheque's number, which must
        ' produce exactly one row in the grid.
        Using New Dialogos(ElegirFila(ch.nro_cheque))
            frm.btnCobBuscarCheques.PerformClick()
        End Using
        Assert.Equal(1, frm.dgvCobCheques.Rows.Count)
        ElegirId(frm.cbxCobCuentaDestino, 11101)
        frm.txtNroReferencia.Text = "COB-1"
        Dim bo = Guardar(frm)
        Assert.Equal("COBRO", bo.tipo)
        Assert.Equal(800D, bo.importe)
        Assert.True(Balanceado(bo.proceso_id))
        Assert.Equal(caja + 800D, Saldo(11101))
        ' The 800 moves from 11104 into cash 11101, and the cheque is linked to the operation in
        ' banco_operacion_cheque.
        Assert.Equal(valores - 800D, Saldo(11104))
        Assert.NotNull(Valor("SELECT 1 FROM banco_operacion_cheque WHERE banco_operacion_id = @p0 AND cheque_id = @p1", bo.id, ch.id))
    End Sub

    <Fact>
    Public Sub TransferenciaARendirAcreditadaEnElBanco()
        Dim bsc = CuentaBancaria(1)
        Dim acobrar = CuentaACobrar(bsc)
        Dim pc = TransferenciaARendir(bsc, 650)
        Dim ref = pc.nro_referencia
        ' The dialog asks for an open shift when cash control is on.
        AbrirTurno()
        Dim frm = Abrir("TRANSFERENCIA A RENDIR")
        Using New Dialogos(New Action(Of Form)(Sub(f)
                                                   Dim dlg = CType(f, DlgTransferenciasARendir)
                                                   ' Single fails if the pending transfer is missing or
                                                   ' listed twice; only its row is ticked before
                                                   ' Aceptar.
                                                   Dim fila = dlg.dgvTransferencias.Rows.Cast(Of DataGridViewRow).Single(Function(r) CType(r.DataBoundItem, pago_cuenta).id = pc.id)
                                                   fila.Cells(dlg.colCheck.Index).Value = True
                                                   dlg.btnAceptar.PerformClick()
                                               End Sub))
            frm.btnBuscarTransfARendir.PerformClick()
        End Using
        Assert.Equal(1, frm.dgvTransfARendir.Rows.Count)
        frm.txtNroReferencia.Text = "TAR-" & ref
        Dim bo = Guardar(frm)
        Assert.Equal("TRANSFERENCIA A RENDIR", bo.tipo)
        Assert.Equal(650D, bo.importe)
        Assert.True(Balanceado(bo.proceso_id))
        ' The bank gains 650 and the receivable account drops 650 from zero, while the voucher
        ' gets an EGRESO movement in the same process.
        Assert.Equal(650D, Saldo(bsc.cuenta_id))
        Assert.Equal(-650D, Saldo(acobrar))
        Assert.NotNull(Valor("SELECT 1 FROM banco_operacion_comprobante WHERE banco_operacion_id = @p0 AND pago_cuenta_id = @p1", bo.id, pc.id))
        Assert.NotNull(Valor("SELECT 1 FROM movimiento_comprobante m JOIN movimiento_estado e ON e.id = m.movimiento_estado_id WHERE m.pago_cuenta_id = @p0 AND e.efecto = 'EGRESO' AND m.proceso_id = @p1", pc.id, bo.proceso_id))
    End Sub
End Class
