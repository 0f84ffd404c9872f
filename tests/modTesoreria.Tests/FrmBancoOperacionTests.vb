Imports modEntities
Imports Xunit

''' <summary>The rows the bank-operation tests need: each test makes its own accounts and balances.</summary>
Friend Module DatosBanco
    ''' <summary>
    ''' The result is the prefix, a space and the first eight hex characters of a new GUID in upper
    ''' case, so repeated calls practically never repeat a name.
    ''' </summary>
    Public Function Unico(prefijo As String) As String
        Return prefijo & " " & Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()
    End Function

    ''' <summary>A bank account of the company in that currency, with a reconciled opening balance and, with tope, a current agreement.</summary>
    Public Function CuentaBancaria(moneda_id As Integer, Optional saldo As Decimal = 0, Optional tope As Decimal = 0, Optional topeExcedente As Decimal = 0) As banco_sucursal_cuenta
        ' The rows are built in order: a ledger account in the currency, an entidad that keys the
        ' branch, the bank, the branch, and the company's bank account numbered CC- plus the
        ' ledger account id. The opening and agreement come afterwards because they point at these
        ' ids.
        Dim conn = ClsMain.Conexion()
        ' Cash and cheques of these tests are outside any shift: the user's shifts are closed.
        CerrarTurnosAbiertos()
        ' One unique name is shared by the ledger account, entidad, bank and branch, so each test
        ' finds only its own rows.
        Dim nombre = Unico("BANCO")
        Dim c As New cuenta With {.descripcion = nombre, .moneda_id = moneda_id}
        c.Insert(conn, Nothing)
        Dim ent As New entidad With {.apellido = nombre}
        ent.Insert(conn, Nothing)
        Dim b As New banco With {.nombre = nombre}
        b.Insert(conn, Nothing)
        Dim bs As New banco_sucursal With {.banco_sucursal_id = ent.id, .banco_id = b.id, .numero = "1", .nombre = nombre & " CENTRO"}
        bs.Insert(conn, Nothing)
        Dim bsc As New banco_sucursal_cuenta With {.banco_sucursal_id = ent.id, .numero = "CC-" & c.id, .tipo = "CUENTA CORRIENTE",
                                                   .empresa_id = 1, .cuenta_id = c.id, .moneda_id = moneda_id}
        bsc.Insert(conn, Nothing)
        ' A zero saldo posts no opening, so the new account starts at 0, which the cash deposit
        ' test relies on.
        If saldo <> 0 Then Apertura(c.id, moneda_id, saldo)
        ' Only a positive tope creates an agreement; topeExcedente alone is ignored. The window
        ' runs from 30 days before today to 30 after, so the agreement is current on the test day.
        If tope > 0 Then
            Dim acuerdo As New banco_cuenta_acuerdo With {.banco_sucursal_cuenta_id = bsc.id, .tope = tope, .tope_excedente = topeExcedente,
                                                          .desde = Date.Today.AddDays(-30), .hasta = Date.Today.AddDays(30)}
            acuerdo.Insert(conn, Nothing)
        End If
        ' The cached lists are cleared after every insert, so forms opened afterwards can find the
        ' new account by id.
        With ClsEnumerados.Instancia
            .lst_banco_sucursal_cuenta = Nothing
            .lst_CuentasBancarias = Nothing
            .Cuentas = Nothing
            .lst_Banco = Nothing
        End With
        Return bsc
    End Function

    ''' <summary>An opening entry: the account against INICIO SISTEMA, reconciled, dated yesterday, in branch 1.</summary>
    Public Sub Apertura(cuenta_id As Integer, moneda_id As Integer, importe As Decimal)
        Dim conn = ClsMain.Conexion()
        ' The date is the day before FechaHoy, set both on the process and on each line.
        Dim ayer = ClsMain.FechaHoy.AddDays(-1)
        Dim p As New proceso("APERTURA", "", ayer)
        p.Insert(conn, Nothing)
        ' Both lines carry the same amount in the same currency, with the account debited and
        ' 31101 credited, so the entry balances by construction and a positive importe raises the
        ' account's balance.
        libro_diario.AsientoContable(New List(Of libro_diario) From {
            New libro_diario(cuenta_id, importe, 0, True, ayer, p.id, 201, moneda_id, True),
            New libro_diario(31101, 0, importe, True, ayer, p.id, 201, moneda_id, True)}, conn, Nothing)
    End Sub

    ''' <summary>An opening of a cash account that leaves it holding at least importe in branch 1 (the balance FrmBancoOperacion checks), whatever earlier tests took out.</summary>
    Public Sub AperturaEfectivo(cuenta_id As Integer, moneda_id As Integer, importe As Decimal)
        ' enSucursal is this cash account's branch-1 balance, and Math.Min keeps only a deficit.
        ' With -300 already there and importe 5000, the opening is 5300, leaving 5000; with 2000
        ' there, it is 5000, leaving 7000.
        Dim enSucursal = libro_diario.FillListSaldosEfectivo(ClsMain.Conexion(), 1).Where(Function(l) l.cuenta_id = cuenta_id).Sum(Function(l) l.debe - l.haber)
        Apertura(cuenta_id, moneda_id, importe - Math.Min(0D, enSucursal))
    End Sub

    ''' <summary>The balance of the account in its own currency, all dates.</summary>
    Public Function Saldo(cuenta_id As Integer) As Decimal
        Return libro_diario.getSaldoAFecha(ClsMain.Conexion(), cuenta_id)
    End Function

    ''' <summary>True when the process has entries and debe equals haber in each currency.</summary>
    Public Function Balanceado(proceso_id As Integer) As Boolean
        Dim lineas = libro_diario.FillListByProceso(proceso_id, ClsMain.Conexion())
        ' An empty process counts as unbalanced. Otherwise each currency's debits must equal its
        ' credits exactly, with no rounding tolerance.
        Return lineas.Count > 0 AndAlso lineas.GroupBy(Function(l) l.moneda_id).All(Function(g) g.Sum(Function(l) l.debe) = g.Sum(Function(l) l.haber))
    End Function

    ''' <summary>A third-party cheque registered in cartera (entry and INGRESO movement), as FrmChequeTerecero does.</summary>
    Public Function ChequeTercero(importe As Decimal) As cheque
        Dim cls As New modTesoreria.ClsCheque
        ' Random.Next excludes its upper bound, so the number always has eight digits, from
        ' 10000000 to 99999998; the issue and due dates are both today.
        cls.Cheque = New cheque With {.nro_cheque = CStr(New Random().Next(10000000, 99999999)), .importe = importe, .pertenece = "TERCERO",
                                      .banco = "BANCO PROVINCIA", .titular_cuenta = "CLIENTE SA", .fecha_emision = ClsMain.FechaHoy, .vencimiento = ClsMain.FechaHoy}
        cls.IniciarTrn()
        cls.PreservarCheque()
        ' The cheque's transaction is committed here, so the cheque is stored before any form
        ' looks for it.
        cls.gettrn.Commit()
        Return cls.Cheque
    End Function

    ''' <summary>Selects the combo item whose id is that.</summary>
    Public Sub ElegirId(cbx As ComboBox, id As Integer)
        For i = 0 To cbx.Items.Count - 1
            ' CallByName reads the id property late-bound, so any item type that exposes id works;
            ' an item without it throws here.
            If CInt(CallByName(cbx.Items(i), "id", CallType.Get)) = id Then
                cbx.SelectedIndex = i
                Return
            End If
        Next
        ' When no item matches, the test stops with the id and the combo's name instead of keeping
        ' the old selection.
        Throw New Exception("No está el id " & id & " en " & cbx.Name)
    End Sub

    ''' <summary>Closes the report windows left open and returns the last one's report.</summary>
    Public Function CerrarReportes() As Telerik.Reporting.Report
        Dim rpt As Telerik.Reporting.Report = Nothing
        ' ToList takes a copy first, because closing a form removes it from OpenForms while the
        ' loop is running. With no report open, the result is Nothing.
        For Each f In Application.OpenForms.OfType(Of modReportes.FrmConsultaReports).ToList()
            rpt = f.ReportViewer1.Report
            f.Close()
        Next
        Return rpt
    End Function

    ''' <summary>A new receivable account for the bank account's transfers to render; its id.</summary>
    Public Function CuentaACobrar(bsc As banco_sucursal_cuenta) As Integer
        Dim acobrar As New cuenta With {.descripcion = Unico("A COBRAR"), .moneda_id = 1}
        acobrar.Insert(ClsMain.Conexion(), Nothing)
        ' A direct update sets the new account as the acobrar of the bank account's ledger
        ' account.
        Base.Valor("UPDATE cuenta SET acobrar = @p0 WHERE id = @p1", acobrar.id, bsc.cuenta_id)
        Return acobrar.id
    End Function

    ''' <summary>A client's transfer to render into the bank account, in the branch's cartera.</summary>
    Public Function TransferenciaARendir(bsc As banco_sucursal_cuenta, importe As Decimal) As pago_cuenta
        ' The payment type is created only the first time, and its cached list is cleared then.
        ' The id is read again below in either case.
        If Base.Valor("SELECT id FROM forma_pago WHERE tipo = 'TRANSFERENCIA A RENDIR'") Is Nothing Then
            Base.Valor("INSERT INTO forma_pago (nombre, tipo, aplicable, moneda_id, cuenta_id) VALUES ('TRANSF. A RENDIR', 'TRANSFERENCIA A RENDIR', 'CLIENTE', 1, 11104)")
            ClsEnumerados.Instancia.Formas_Pago = Nothing
        End If
        Dim conn = ClsMain.Conexion()
        Dim p As New pago With {.forma_pago_id = CInt(Base.Valor("SELECT id FROM forma_pago WHERE tipo = 'TRANSFERENCIA A RENDIR'")), .importe = importe}
        p.Insert(conn, Nothing)
        ' The payment's account row points at the bank account and has a unique reference.
        Dim pc As New pago_cuenta With {.pago_id = p.id, .banco_sucursal_cuenta_id = bsc.id, .fechahora = ClsMain.FechaHora, .nro_referencia = Unico("TR")}
        pc.Insert(conn, Nothing)
        ' The movement in INGRESO state, at branch 1 for user 1, places the transfer in that
        ' branch's cartera.
        Base.Valor("INSERT INTO movimiento_comprobante (pago_cuenta_id, sucursal_id, usuario_id, movimiento_estado_id, fechahora) VALUES (@p0, 1, 1, @p1, NOW())",
                pc.id, movimiento_estado.getIdEstado("INGRESO", "INGRESO"))
        Return pc
    End Function

    ''' <summary>Clicks a link as the user does.</summary>
    Public Sub Clic(lkl As LinkLabel)
        ' LinkLabel has no public click method, so reflection calls its protected OnLinkClicked
        ' with the first link, which raises LinkClicked as a real click does.
        Dim m = GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        m.Invoke(lkl, {New LinkLabelLinkClickedEventArgs(lkl.Links(0))})
    End Sub

    Public Function UltimaOperacion() As banco_operacion
        ' Taking the highest id reads back the operation the test has just saved.
        Return banco_operacion.FillById(CInt(Base.Valor("SELECT MAX(id) FROM banco_operacion")), ClsMain.Conexion())
    End Function

End Module

Public Class FrmBancoOperacionTests
    Inherits Base

    <Fact>
    Public Sub DepositoDeEfectivoEnPesos()
        Dim bsc = CuentaBancaria(1)
        AperturaEfectivo(11101, 1, 5000)
        Dim caja = Saldo(11101)
        Dim frm = Dialogos.Abrir(New FrmBancoOperacion(Sesion))
        ' Cash account 11101 is the origin; ElegirId matches that combo's items on their id.
        ElegirId(frm.cbxCuentaOrigen, 11101)
        frm.cbxBancoCuentaDestino.SelectedValue = bsc.id
        frm.txtImporte.Text = "1500"
        frm.txtNroReferencia.Text = "DEP-EF-1"
        ' The chosen user is the session user, who appears in the report header as ADMINISTRADOR.
        frm.cbxUsuRealiza.SelectedValue = Sesion.Usuario.id
        Using d As New Dialogos(DialogResult.Yes, DialogResult.OK)
            frm.btnAceptar.PerformClick()
            ' This is checked inside the scope: the last message shown on saving must report
            ' success.
            Assert.Contains("éxito", d.Mensajes.Last())
        End Using
        Dim bo = UltimaOperacion()
        Assert.Equal("DEPOSITO", bo.tipo)
        Assert.Equal("DEP-EF-1", bo.nro_referencia)
        Assert.Equal(1500D, bo.importe)
        Assert.Equal(11101, bo.cuenta_id)
        Assert.Equal(bsc.id, bo.banco_sucursal_cuenta_destino_id)
        Assert.True(Balanceado(bo.proceso_id))
        ' The bank account started empty, so it holds exactly the deposit, and cash drops by the
        ' same 1500.
        Assert.Equal(1500D, Saldo(bsc.cuenta_id))
        Assert.Equal(caja - 1500D, Saldo(11101))
        Dim rpt = CerrarReportes()
        Assert.Contains(rpt.Encabezado, Function(l) l.Contains("DEP-EF-1") AndAlso l.Contains("Realizó: ADMINISTRADOR"))
    End Sub

    <Fact>
    Public Sub DepositoDeDolaresEnCuentaEnPesos()
        ' 100 U$S at the base rows' rate (1000) into a peso account: each account moves once.
        Dim bsc = CuentaBancaria(1, 50000)
        AperturaEfectivo(11103, 2, 900)
        ' Both cash balances are read after the dollar opening, so the differences below come from
        ' the deposit alone.
        Dim caja = Saldo(11101), dolares = Saldo(11103)
        Dim frm = Dialogos.Abrir(New FrmBancoOperacion(Sesion))
        ElegirId(frm.cbxCuentaOrigen, 11103)
        frm.cbxBancoCuentaDestino.SelectedValue = bsc.id
        frm.txtImporte.Text = "100"
        frm.txtNroReferencia.Text = "DEP-USD-1"
        ' The Dialogos scope runs this action on the FrmBilletes window the link opens: it adds
        ' one 100 note with a serial stripped of Unico's space, then accepts.
        Using New Dialogos(New Action(Of Form)(Sub(f)
                                                   Dim fb = CType(f, FrmBilletes)
                                                   fb.txtDenominacion.Text = "100"
                                                   fb.txtNroSerie.Text = Unico("US").Replace(" ", "")
                                                   fb.btnAgregarBill.PerformClick()
                                                   fb.btnAceptar.PerformClick()
                                               End Sub))
            Clic(frm.lklBilletes)
        End Using
        Using New Dialogos(DialogResult.Yes, DialogResult.OK)
            frm.btnAceptar.PerformClick()
        End Using
        CerrarReportes()
        Dim bo = UltimaOperacion()
        Assert.Equal("DEP-USD-1", bo.nro_referencia)
        Assert.True(Balanceado(bo.proceso_id))
        ' Dollar cash falls by 100 while peso cash stays put. The bank goes from 50000 to 150000,
        ' that is 50000 + 100 × 1000, and the operation stores that resulting balance.
        Assert.Equal(dolares - 100D, Saldo(11103))
        Assert.Equal(caja, Saldo(11101))
        Assert.Equal(150000D, Saldo(bsc.cuenta_id))
        Assert.Equal(150000D, bo.saldo)
    End Sub

    <Fact>
    Public Sub SeVeEnteraAlAbrir()
        ' Under Mono the data box was 0 px wide, the buttons off the left edge and the origin bank combo below its panel.
        Dim frm = Dialogos.Abrir(New FrmBancoOperacion(Sesion))
        ' Each link rearranges the form, so the bounds are checked once per mode, and hidden
        ' controls are skipped.
        For Each l In {frm.lklDeposito, frm.lklTransferencia}
            Clic(l)
            For Each c As Control In {frm.GroupBox2, frm.dtpFechaHora, frm.txtObservaciones, frm.btnAceptar, frm.btnCancelar, frm.cbxBancoCuentaOrigen, frm.lblBancoCuentaOrigen}
                ' Bounds and ClientRectangle are both in the parent's coordinates, so containment
                ' means the control lies wholly inside its parent. The message names the mode, the
                ' control and its bounds.
                If c.Visible Then Assert.True(c.Parent.ClientRectangle.Contains(c.Bounds), l.Name & ": " & c.Name & " " & c.Bounds.ToString)
            Next
        Next
        ' The transfer link was clicked last, and it leaves the origin bank combo shown.
        Assert.True(frm.cbxBancoCuentaOrigen.Visible)
        frm.Close()
    End Sub

    <Fact>
    Public Sub DepositoSinReferenciaNoSeGuarda()
        Dim bsc = CuentaBancaria(1)
        AperturaEfectivo(11101, 1, 1000)
        Dim antes = Valor("SELECT COUNT(*) FROM banco_operacion")
        Dim frm = Dialogos.Abrir(New FrmBancoOperacion(Sesion))
        ElegirId(frm.cbxCuentaOrigen, 11101)
        frm.cbxBancoCuentaDestino.SelectedValue = bsc.id
        frm.txtImporte.Text = "100"
        ' The button is clicked without a Dialogos scope, and the missing reference stops the
        ' save, as the error and the unchanged count show.
        frm.btnAceptar.PerformClick()
        Assert.Equal("Indique el nro de comprobante.", frm.ErrorProvider1.GetError(frm.txtNroReferencia))
        Assert.Equal(antes, Valor("SELECT COUNT(*) FROM banco_operacion"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub DepositoDeChequesDeTerceros()
        Dim bsc = CuentaBancaria(1)
        Dim ch1 = ChequeTercero(1500), ch2 = ChequeTercero(2500)
        Dim valores = Saldo(11104)
        Dim frm = Dialogos.Abrir(New FrmBancoOperacion(Sesion))
        ' In cheque mode the amount comes from the cheques picked rather than from typing.
        frm.rbtCheques.Checked = True
        Using New Dialogos(New Action(Of Form)(Sub(f)
                                                   Dim dlg = CType(f, DlgCheque)
                                                   ' Every row is set explicitly, so only the two new
                                                   ' cheques end up selected, whatever the dialog had
                                                   ' selected before.
                                                   For Each r As DataGridViewRow In dlg.dgvCheques.Rows
                                                       Dim c = CType(r.DataBoundItem, cheque)
                                                       r.Selected = (c.id = ch1.id OrElse c.id = ch2.id)
                                                   Next
                                                   dlg.btnAceptar.PerformClick()
                                               End Sub))
            frm.btnBuscarCheques.PerformClick()
        End Using
        ' The amount is the two cheques' sum: 1500 + 2500.
        Assert.Equal(4000D, CDec(frm.txtImporte.Text))
        frm.cbxBancoCuentaDestino.SelectedValue = bsc.id
        frm.txtNroReferencia.Text = "DEP-CH-1"
        Using New Dialogos(DialogResult.Yes, DialogResult.OK)
            frm.btnAceptar.PerformClick()
        End Using
        CerrarReportes()
        Dim bo = UltimaOperacion()
        Assert.Equal("DEP-CH-1", bo.nro_referencia)
        Assert.True(Balanceado(bo.proceso_id))
        Assert.Equal(4000D, Saldo(bsc.cuenta_id))
        ' Cheques in cartera sit on 11104, which drops by the 4000 the bank gains, and one link
        ' row is stored for each cheque.
        Assert.Equal(valores - 4000D, Saldo(11104))
        Assert.Equal(2L, Valor("SELECT COUNT(*) FROM banco_operacion_cheque WHERE banco_operacion_id = @p0", bo.id))
        ' The cheques left the cartera.
        Assert.False(cheque.FillById(ch1.id, Sesion.getConn).vEnCartera)
    End Sub

    <Fact>
    Public Sub ExtraccionConChequePropioGuardaSoloElUltimoElegido()
        Dim bsc = CuentaBancaria(1, 5000)
        Dim frm = Dialogos.Abrir(New FrmBancoOperacion(Sesion))
        ' For an extraction, the origin link switches to choosing a bank account; the destination
        ' is cash account 11101.
        Clic(frm.lklExtraccion)
        Clic(frm.lklOrigen)
        frm.cbxBancoCuentaOrigen.SelectedValue = bsc.id
        ElegirId(frm.cbxCuentaDestino, 11101)
        ' The user writes a cheque of 700, then clicks the link again and writes one of 300 instead.
        For Each importe In {"700", "300"}
            Using New Dialogos(New Action(Of Form)(Sub(f)
                                                       Dim fc = CType(f, FrmCheque)
                                                       ' Both cheques are drawn on the new bank account,
                                                       ' which holds 5000 from its opening.
                                                       fc.cbxCuenta.SelectedValue = bsc.id
                                                       fc.txtImporte.Text = importe
                                                       fc.btnAceptar.PerformClick()
                                                   End Sub))
                Clic(frm.lklChequePropio)
            End Using
        Next
        Using d As New Dialogos(DialogResult.Yes, DialogResult.OK)
            frm.btnAceptar.PerformClick()
            Assert.Contains("éxito", d.Mensajes.Last())
        End Using
        CerrarReportes()
        Dim bo = UltimaOperacion()
        Assert.Equal(bsc.id, bo.banco_sucursal_cuenta_origen_id)
        ' Only the last cheque, 300, is kept: the operation amount and its linked cheques both add
        ' up to 300, with no trace of the 700.
        Assert.Equal(300D, bo.importe)
        Assert.Equal(300D, CDec(Valor("SELECT SUM(c.importe) FROM banco_operacion_cheque boc JOIN cheque c ON c.id = boc.cheque_id WHERE boc.banco_operacion_id = @p0", bo.id)))
    End Sub
End Class
