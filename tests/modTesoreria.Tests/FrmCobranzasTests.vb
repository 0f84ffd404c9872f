Imports modEntities
Imports Xunit

''' <summary>
''' Each test drives FrmCobranzas, or ClsCobranzas directly, with the dialogs it raises answered in
''' order by Dialogos. The results are then read back from the database with Valor queries, so every
''' assertion checks what was actually persisted rather than what the form shows.
''' </summary>
Public Class FrmCobranzasTests
    Inherits Base

    ''' <summary>
    ''' Registers are closed on every open, so the point-of-sale list depends only on the conciliado
    ''' flag passed here. The first test expects "0001" when it is True, and the second expects
    ''' "0002" when it is False.
    ''' </summary>
    Private Function Abrir(cli As cliente, Optional conciliado As Boolean = True) As FrmCobranzas
        ' Without an open register the branch's collection points of sale are offered.
        CerrarTurnosAbiertos()
        Return Dialogos.Abrir(New FrmCobranzas(cli, conciliado, Sesion, Nothing, False, True, False))
    End Function

    ''' <summary>Picks the instalment of that number in DlgCuotasCliente and accepts.</summary>
    Private Shared Function ElegirCuota(cuota As Integer) As Action(Of Form)
        ' The lambda receives the form that Dialogos intercepts, and the cast fails unless that
        ' form is a DlgCuotasCliente.
        Return Sub(f)
                   Dim dlg = CType(f, DlgCuotasCliente)
                   ' First throws when no row is bound to that instalment number, so the test
                   ' stops here instead of accepting some other instalment.
                   Dim fila = dlg.dgvCuotas.Rows.Cast(Of DataGridViewRow).First(Function(r) CType(r.DataBoundItem, libro_diario).cuota = cuota)
                   ' DataGridView refuses to make a hidden cell current, so the first visible cell
                   ' of the row is used instead of a fixed column index.
                   dlg.dgvCuotas.CurrentCell = fila.Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
                   dlg.btnAceptar.PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub NuevoReciboConCuotaYAnticipoAsientaBalanceado()
        Dim cli = ClienteConFactura(6000, credito:=8000)
        ' The default conciliado = True is what makes the point of sale "0001" on the next line.
        Dim frm = Abrir(cli)
        Assert.Equal("0001", frm.cbxPtoVta.Text)
        Using New Dialogos(ElegirCuota(1))
            frm.btnCuotas.PerformClick()
        End Using
        Assert.Equal(1, frm.dgvReciboLinea.Rows.Count)
        ' Accept stays disabled while the 6000 line has no payment to cover it.
        Assert.False(frm.btnAceptar.Enabled)
        ' Looking up advances adds exactly one payment row, and only then is Accept enabled.
        frm.btnBuscarAnticipos.PerformClick()
        Assert.Equal(1, frm.dgvPago.Rows.Count)
        Assert.True(frm.btnAceptar.Enabled)
        frm.txtObservaciones.Text = "PAGO CUOTA 1"
        frm.btnAceptar.PerformClick()
        Assert.Equal(DialogResult.OK, frm.DialogResult)

        ' The receipt is found by its observation text, reconciled flag and point of sale
        ' together, so it cannot match another receipt of the same client.
        Dim id = CInt(Valor("SELECT id FROM recibo WHERE cliente_id = @p0 AND conciliado = 1 AND observaciones = 'PAGO CUOTA 1' AND pto_vta_id = 1101", cli.id))
        Dim proc = CInt(Valor("SELECT proceso_id FROM recibo WHERE id = @p0", id))
        Assert.Equal(6000D, CDec(Valor("SELECT SUM(importe) FROM recibo_linea WHERE recibo_id = @p0", id)))
        ' The whole 6000 is paid by the payment method with id 25. Taking 6000 from the 8000
        ' credit leaves the -2000 asserted below.
        Assert.Equal(6000D, CDec(Valor("SELECT SUM(importe) FROM pago WHERE recibo_id = @p0 AND forma_pago_id = 25", id)))
        Assert.True(AsientoCobranzaBalanceado(proc))
        ' Instalment 1 drops to 0 while instalment 2 keeps its 6000, so the payment went to the
        ' chosen instalment only.
        Assert.Equal(0D, DeudaCuota(cli, 1))
        Assert.Equal(6000D, DeudaCuota(cli, 2))
        ' 2000 of the advance is left
        Assert.Equal(-2000D, CDec(Valor("SELECT SUM(debe - haber) FROM libro_diario WHERE entidad_id = @p0 AND cuenta_id = 21211", cli.id)))
        ' Accepting opens report forms. They are closed here so that later tests picking the last
        ' FrmConsultaReports do not find them.
        For Each f In Application.OpenForms.OfType(Of modReportes.FrmConsultaReports).ToList
            f.Close()
        Next
    End Sub

    <Fact>
    Public Sub UnReciboSinPagosNoSeAcepta()
        ' The invoice is unreconciled, so the instalment chosen below belongs to that colour.
        Dim cli = ClienteConFactura(3000, conciliado:=False)
        Dim frm = Abrir(cli, conciliado:=False)
        Assert.Equal("0002", frm.cbxPtoVta.Text)
        Using New Dialogos(ElegirCuota(2))
            frm.btnCuotas.PerformClick()
        End Using
        ' Commas are turned into dots so the check for "3.000" holds whichever thousands separator
        ' the culture uses.
        Assert.Contains("3.000", frm.lblDiferencia.Text.Replace(",", "."))
        Assert.False(frm.btnAceptar.Enabled)
        ' With no advances to find, the form shows a message that is answered OK, and no payment
        ' is added.
        Using New Dialogos(DialogResult.OK)
            frm.btnBuscarAnticipos.PerformClick()
        End Using
        Assert.Equal(0, frm.dgvPago.Rows.Count)
        ' A cell of the only line is made current first, because removing a line works on the
        ' selected row.
        frm.dgvReciboLinea.CurrentCell = frm.dgvReciboLinea.Rows(0).Cells(1)
        frm.btnQuitarLinea.PerformClick()
        Assert.Equal(0, frm.dgvReciboLinea.Rows.Count)
        frm.btnCancelar.PerformClick()
        ' Cancelling after removing the line must leave no receipt at all for this client.
        Assert.Null(Valor("SELECT id FROM recibo WHERE cliente_id = @p0", cli.id))
    End Sub

    <Fact>
    Public Sub ElSaldoSigueAlParametroSaldoCtaCteEnRecibo()
        Dim cli = ClienteConFactura(1000)
        ' Two debits are added: 500 reconciled and 300 unreconciled. That gives 800 across both
        ' colours and 500 for the reconciled colour this form opens with.
        Valor("INSERT INTO libro_diario (cuenta_id, debe, entidad_id, moneda_id, conciliado) VALUES (11411, 500, @p0, 1, 1), (11411, 300, @p0, 1, 0)", cli.id)
        ' The value is read once before the loop, because the UPDATEs below change the row by name
        ' and never insert it.
        parametro.GetValor("SALDO CTA CTE EN RECIBO")
        ' Empty: no balance; 0: the whole balance; 1: the balance of the receipt's colour.
        For Each caso In {({"", ""}), ({"0", "800"}), ({"1", "500"})}
            Valor("UPDATE parametro SET valor = @p0 WHERE nombre = 'SALDO CTA CTE EN RECIBO'", caso(0))
            Dim frm = Abrir(cli)
            ' In the empty case Contains("") is always true, so only the label's visibility is
            ' really checked there.
            Assert.Equal(caso(1) <> "", frm.lblSaldo.Visible)
            Assert.Contains(caso(1), frm.lblSaldo.Text)
            frm.btnCancelar.PerformClick()
        Next
        ' The empty value is restored so later tests open receipts without a balance.
        Valor("UPDATE parametro SET valor = '' WHERE nombre = 'SALDO CTA CTE EN RECIBO'")
    End Sub

    ''' <summary>Paid by QR into a bank account, on a number another receipt took meanwhile: saved renumbered, with one account payment.</summary>
    <Fact>
    Public Sub UnReciboPorQrAUnaCuentaConNumeroYaUsadoSeGuarda()
        Dim cli = ClienteConFactura(1800)
        ' This test bypasses the form and works on ClsCobranzas. It adds a payment method that
        ' posts to account 11102.
        Valor("INSERT INTO forma_pago (nombre, tipo, aplicable, operacion_conciliada, moneda_id, cuenta_id) VALUES ('MERCADOPAGO QR', 'MERCADOPAGO QR', 'CLIENTE', 'AMBOS', 1, 11102)")
        Dim qr = forma_pago.FillById(CInt(Valor("SELECT LAST_INSERT_ID()")), ClsMain.Conexion())
        Dim bsc = CInt(Valor("SELECT id FROM banco_sucursal_cuenta WHERE numero = '0010-123456/7'"))
        ' CargarCuotas fills lst_LibroDiario, which AgregarCuotaARecibo picks instalment 1 from
        ' below.
        Dim cls As New ClsCobranzas(Sesion) With {.Cliente = cli}
        cls.CargarCuotas(False, Nothing, Nothing, False)
        cls.Recibo = New recibo With {.cliente_id = cli.id, .Cliente = cli, .sucursal_id = 1, .usuario_id = 1, .pto_vta_id = 1101, .tipo = "X", .tipo_recibo = "COBRANZA",
                                      .conciliado = True, .fechahora = ClsMain.FechaHora, .lst_ReciboLinea = New List(Of recibo_linea), .lst_Pago = New List(Of pago)}
        ' The number offered is taken by another receipt before this one is saved.
        cls.Recibo.nro_recibo = ReciboNuevo(ClienteConFactura(100)).nro_recibo
        ' The number assigned just above is already used by the second client's receipt, so
        ' persisting must renumber this one.
        cls.AgregarCuotaARecibo(cls.lst_LibroDiario.First(Function(l) l.cuota = 1))
        ' The 1800 payment matches the 1800 instalment. Its pago_cuenta is dated three days ahead,
        ' and the final assertion expects that date on the bank line.
        cls.Recibo.lst_Pago.Add(New pago With {.Forma_pago = qr, .forma_pago_id = qr.id, .importe = 1800,
                                               .PagoCuenta = New pago_cuenta With {.banco_sucursal_cuenta_id = bsc, .nro_referencia = "QR-" & cli.id, .fechahora = ClsMain.FechaHoy.AddDays(3)}})
        ' The test begins the transaction before PersistirCobranza and commits it itself; the
        ' persist call does neither.
        cls.IniciarTrn()
        cls.PersistirCobranza()
        cls.gettrn.Commit()

        ' The receipt is reloaded from the database, so r.nro_recibo is the number actually saved
        ' after renumbering.
        Dim r = recibo.FillById(cls.Recibo.id, Sesion.getConn)
        ' The proceso's comprobante must carry the same renumbered value.
        Assert.Equal(r.nro_recibo, Valor("SELECT comprobante FROM proceso WHERE id = @p0", r.proceso_id))
        ' COUNT(*) comes back as a Long, so the expected value is a Long too. A boxed Integer 1
        ' would not be equal to it.
        Assert.Equal(CLng(1), Valor("SELECT COUNT(*) FROM pago_cuenta pc JOIN pago p ON p.id = pc.pago_id WHERE p.recibo_id = @p0 AND pc.banco_sucursal_cuenta_id = @p1", r.id, bsc))
        Assert.True(AsientoCobranzaBalanceado(r.proceso_id))
        Assert.Equal(0D, DeudaCuota(cli, 1))
        ' the bank line falls due on the transfer's date
        Assert.Equal(ClsMain.FechaHoy.AddDays(3), CDate(Valor("SELECT vencimiento FROM libro_diario WHERE proceso_id = @p0 AND cuenta_id = 11102", r.proceso_id)).Date)
    End Sub

    ''' <summary>Nothing may be discounted without authorisation: refused, the amount entered again is refused again.</summary>
    <Fact>
    Public Sub SinQuitaPermitidaLaQuitaRechazadaNoSeAplicaAlReingresarla()
        ' No client is set; only the receipt's line list is used by AgregarQuitaInteres.
        Dim cls As New ClsCobranzas(Sesion)
        Dim punitorio = CInt(parametro.GetValor("CUENTA INTERES PUNITORIO", 11410004, "Cuenta contable para el devengamiento de intereses punitorios"))
        ' The line is a single 300 on the account read from the parameter, ten days overdue.
        cls.Recibo.lst_ReciboLinea = New List(Of recibo_linea) From {New recibo_linea With {.cuenta_id = punitorio, .moneda_id = 1, .importe = 300, .vencimiento = Date.Today.AddDays(-10)}}
        ' Amount, notice, authorisation refused (FrmAutorizar), the amount again: asked once more, then cancelled.
        Using d As New Dialogos(FrmAdmCobranzasTests.Ingresar("100"), DialogResult.OK, DialogResult.Cancel, FrmAdmCobranzasTests.Ingresar("100"), DialogResult.OK, DialogResult.Cancel, DialogResult.Cancel)
            cls.AgregarQuitaInteres()
            ' After both refusals the list still holds the one 300 line, so no discount line was
            ' added.
            Assert.Equal({300D}, cls.Recibo.lst_ReciboLinea.Select(Function(l) l.importe))
            ' The authorisation message appears once for each time 100 was entered, which is
            ' twice.
            Assert.Equal(2, d.Mensajes.FindAll(Function(m) m.StartsWith("Para cargar una quita superior a 0 se requiere")).Count)
        End Using
    End Sub
End Class
