Imports modEntities
Imports Xunit

''' <summary>Bank expenses and bank credits (FrmBancoGastos, ClsBancoGastos) and the journal entries they post.</summary>
Public Class FrmBancoGastosTests
    Inherits Base

    ''' <summary>A bank with a branch and one account of the session company on that accounting account.</summary>
    Private Function NuevaCuenta(cuenta_id As Integer) As banco_sucursal_cuenta
        ' Mod binds tighter than &, so the bank name gets at most an eight-digit suffix taken from
        ' the clock, which keeps names apart across repeated runs on the same database.
        Dim b As New banco With {.nombre = "BANCO GASTOS " & DateTime.Now.Ticks Mod 100000000}
        b.Insert(Sesion.getConn, Nothing)
        Dim ent As New entidad With {.apellido = "SUCURSAL GASTOS"}
        ent.Insert(Sesion.getConn, Nothing)
        ' The branch row is keyed by the new entidad's id, not by an id of its own, and the
        ' account below points at that same ent.id.
        Dim bs As New banco_sucursal With {.banco_id = b.id, .banco_sucursal_id = ent.id, .numero = "1"}
        bs.Insert(Sesion.getConn, Nothing)
        ' cuenta_id is the ledger account that the bank side of each posting lands on, which the
        ' tests read back with Saldo (11102 credited in an expense, 11120 debited in a credit).
        Dim c As New banco_sucursal_cuenta With {.banco_sucursal_id = ent.id, .numero = "G-" & b.id, .tipo = "CUENTA CORRIENTE", .empresa_id = 1, .cuenta_id = cuenta_id}
        c.Insert(Sesion.getConn, Nothing)
        ' The enumerated lists are cleared only after every row is inserted, because the tests
        ' then select the new bank and account by value in the form's combos.
        ClsEnumerados.Instancia.lst_Banco = Nothing
        ClsEnumerados.Instancia.lst_banco_sucursal = Nothing
        ClsEnumerados.Instancia.lst_banco_sucursal_cuenta = Nothing
        Return c
    End Function

    Private Function NuevoTipo(descripcion As String, cuenta_id As Integer) As gasto_tipo
        ' The type is filed under GASTOS BANCARIOS with the ledger account its line posts to. The
        ' clock suffix keeps descriptions apart, and the tests compare the grid's first cell to
        ' this full description.
        Dim t As New gasto_tipo With {.descripcion = descripcion & " " & DateTime.Now.Ticks Mod 100000000, .pertenece = "GASTOS BANCARIOS", .cuenta_id = cuenta_id}
        t.Insert(Sesion.getConn, Nothing)
        ClsEnumerados.Instancia.lst_Gasto_tipo = Nothing
        Return t
    End Function

    Private Shared Sub Elegir(frm As FrmBancoGastos, cuenta As banco_sucursal_cuenta)
        ' The bank goes first because the account combo lists the chosen bank's accounts, as
        ' ListaElBancoDeBaseConSuCuenta shows, so the account is set only after it.
        frm.cbxBanco.SelectedValue = cuenta.Banco_sucursal.banco_id
        frm.cbxBancoCuenta.SelectedValue = cuenta.id
    End Sub

    Private Shared Sub LineaGasto(frm As FrmBancoGastos, tipo As gasto_tipo, importe As String, Optional pesos As String = Nothing)
        frm.rbGasto.Checked = True
        frm.cbxTipoGasto.SelectedValue = tipo.id
        ' Every line gets cost centre 101. GastoBancarioConGastoEImpuestoAsientaBalanceado later
        ' finds it as the entidad_id of the expense's ledger line.
        frm.cbxCentroCostos.SelectedValue = 101
        frm.txtImporte.Text = importe
        If pesos IsNot Nothing Then
            ' Only foreign-currency accounts get a pesos amount. Focus moves to that box before it
            ' is written, as when a user types there, and the click then adds the line.
            frm.txtImportePesos.Focus()
            frm.txtImportePesos.Text = pesos
        End If
        frm.btnAgregar.PerformClick()
    End Sub

    Private Shared Function Control(frm As Form, nombre As String) As Control
        ' The search covers nested containers too. Single throws when the name matches no control
        ' or more than one, so a renamed control stops the test here.
        Return frm.Controls.Find(nombre, True).Single()
    End Function

    Private Shared Sub Aceptar(frm As FrmBancoGastos)
        ' The click runs inside a Dialogos scope given Yes and OK, the answers for the prompts
        ' that saving raises; the scope ends with the Using.
        Using New Dialogos(DialogResult.Yes, DialogResult.OK)
            CType(Control(frm, "btnAceptar"), Button).PerformClick()
        End Using
    End Sub

    ''' <summary>Per process and currency, debe equals haber; gives the number of processes checked.</summary>
    Private Shared Function Balanceados(banco_gasto_id As Integer) As Integer
        ' Each (process, currency) group whose debits and credits differ by more than 0.001 is
        ' counted; the tolerance absorbs decimal rounding. Any such group stops the test before
        ' the distinct processes are counted, e.g. 2 for one expense line and one tax line.
        Dim desbalanceados = CInt(Valor("SELECT COUNT(*) FROM (SELECT ld.proceso_id, ld.moneda_id FROM libro_diario ld JOIN banco_gasto_linea l ON l.proceso_id = ld.proceso_id " &
                                        "WHERE l.banco_gasto_id = @p0 GROUP BY ld.proceso_id, ld.moneda_id HAVING ABS(SUM(ld.debe) - SUM(ld.haber)) > 0.001) x", banco_gasto_id))
        Assert.Equal(0, desbalanceados)
        Return CInt(Valor("SELECT COUNT(DISTINCT ld.proceso_id) FROM libro_diario ld JOIN banco_gasto_linea l ON l.proceso_id = ld.proceso_id WHERE l.banco_gasto_id = @p0", banco_gasto_id))
    End Function

    Private Shared Function Saldo(cuenta_id As Integer, banco_gasto_id As Integer, Optional moneda_id As Integer = 1) As Decimal
        ' Debits count positive and credits negative, over this expense's processes only and in
        ' one currency, pesos unless given. A 1500 debit to 52102 gives 1500; the bank's 1815
        ' credit gives -1815.
        Return CDec(If(Valor("SELECT SUM(ld.debe - ld.haber) FROM libro_diario ld JOIN banco_gasto_linea l ON l.proceso_id = ld.proceso_id " &
                             "WHERE l.banco_gasto_id = @p0 AND ld.cuenta_id = @p1 AND ld.moneda_id = @p2", banco_gasto_id, cuenta_id, moneda_id), 0D))
    End Function

    <Fact>
    Public Sub ListaElBancoDeBaseConSuCuenta()
        Dim frm = Dialogos.Abrir(New FrmBancoGastos(Sesion, False))
        ' This relies on the base rows holding this bank with account 0010-123456/7. FindIndex
        ' gives -1 when the name is absent, which leaves no bank selected and the assertion below
        ' fails.
        frm.cbxBanco.SelectedIndex = frm.cbxBanco.Items.Cast(Of banco).ToList().FindIndex(Function(b) b.nombre = "BANCO DE LA NACION ARGENTINA")
        Assert.Contains("0010-123456/7", frm.cbxBancoCuenta.Items.Cast(Of banco_sucursal_cuenta).Select(Function(c) c.numero))
        frm.Close()
    End Sub

    <Fact>
    Public Sub GastoBancarioConGastoEImpuestoAsientaBalanceado()
        Dim cuenta = NuevaCuenta(11102)
        Dim tipo = NuevoTipo("COMISION", 52102)
        Dim frm = Dialogos.Abrir(New FrmBancoGastos(Sesion, False))
        Elegir(frm, cuenta)
        LineaGasto(frm, tipo, "1500")
        ' This is a tax line using the first tax in the combo, whose account the assertions expect
        ' to be 11301.
        frm.rbImpuesto.Checked = True
        frm.cbxImpuesto.SelectedIndex = 0
        frm.txtImporte.Text = "315"
        frm.btnAgregar.PerformClick()
        Assert.Equal(2, frm.dgvGastoCompraLinea.Rows.Count)
        Assert.Equal(tipo.descripcion, CStr(frm.dgvGastoCompraLinea.Rows(0).Cells(0).FormattedValue))
        ' The total adds both lines: 1500 + 315 = 1815.
        Assert.Equal(1815D, CDec(Control(frm, "lblTotal").Text))
        Aceptar(frm)

        ' The bank account is new, so exactly one banco_gasto refers to it.
        Dim id = CInt(Valor("SELECT id FROM banco_gasto WHERE banco_sucursal_cuenta_id = @p0", cuenta.id))
        ' Two lines give two processes, each balanced on its own.
        Assert.Equal(2, Balanceados(id))
        Assert.Equal(2L, CLng(Valor("SELECT COUNT(*) FROM banco_gasto_linea l JOIN proceso p ON p.id = l.proceso_id JOIN proceso_cat c ON c.id = p.proceso_cat_id WHERE l.banco_gasto_id = @p0 AND c.nombre = 'GASTOS BANCARIOS'", id)))
        Assert.Equal(1500D, Saldo(52102, id))
        Assert.Equal(315D, Saldo(11301, id))
        ' The bank account takes the whole 1815 as a credit, against the 1500 expense debit and
        ' the 315 tax debit.
        Assert.Equal(-1815D, Saldo(11102, id))
        Assert.Equal(101, CInt(Valor("SELECT entidad_id FROM libro_diario ld JOIN banco_gasto_linea l ON l.proceso_id = ld.proceso_id WHERE l.banco_gasto_id = @p0 AND ld.cuenta_id = 52102", id)))
    End Sub

    <Fact>
    Public Sub CreditoBancarioEnDolaresAsientaEnAmbasMonedas()
        Dim cuenta = NuevaCuenta(11120)
        Dim tipo = NuevoTipo("BONIFICACION", 52101)
        ' True opens the form as a credit: the title changes and, below, the stored record reports
        ' vEsCredito.
        Dim frm = Dialogos.Abrir(New FrmBancoGastos(Sesion, True))
        Assert.Equal("Credito Bancario", frm.Text)
        Elegir(frm, cuenta)
        ' Choosing the account on 11120 shows the pesos panel, and its entries carry currency 2 as
        ' well as pesos, as Saldo(11120, id, 2) checks.
        Assert.True(frm.pnlMonedaExtranjera.Visible)
        ' 100 in the account's currency is entered as 120000 pesos, and the pesos total shows that
        ' typed figure.
        LineaGasto(frm, tipo, "100", "120000")
        Assert.Equal(120000D, CDec(Control(frm, "lblTotalPesos").Text))
        Aceptar(frm)

        Dim id = CInt(Valor("SELECT id FROM banco_gasto WHERE banco_sucursal_cuenta_id = @p0", cuenta.id))
        Assert.Equal(1, Balanceados(id))
        ' The signs run opposite to an expense: the type's account is credited and the bank
        ' debited, 120000 each in pesos, and the bank also shows 100 in currency 2.
        Assert.Equal(-120000D, Saldo(52101, id, 1))
        Assert.Equal(120000D, Saldo(11120, id, 1))
        Assert.Equal(100D, Saldo(11120, id, 2))
        Assert.True(banco_gasto.FillById(id, Sesion.getConn).vEsCredito)
    End Sub

    <Fact>
    Public Sub ReabrirUnGastoModificaYQuitaLineasYReasienta()
        Dim cuenta = NuevaCuenta(11102)
        Dim tipo = NuevoTipo("ABONO MENSUAL", 52102)
        Dim frm = Dialogos.Abrir(New FrmBancoGastos(Sesion, False))
        Elegir(frm, cuenta)
        LineaGasto(frm, tipo, "100")
        LineaGasto(frm, tipo, "200")
        Aceptar(frm)
        Dim id = CInt(Valor("SELECT id FROM banco_gasto WHERE banco_sucursal_cuenta_id = @p0", cuenta.id))
        Dim quitada = CInt(Valor("SELECT id FROM banco_gasto_linea WHERE banco_gasto_id = @p0 AND importe = 200", id))
        ' GROUP_CONCAT gives the first save's process ids as a comma list, which FIND_IN_SET reads
        ' at the end to reach any entries those processes still hold.
        Dim procesos = CStr(Valor("SELECT GROUP_CONCAT(proceso_id) FROM banco_gasto_linea WHERE banco_gasto_id = @p0", id))

        ' The form is reopened through the constructor that takes a stored banco_gasto, and the
        ' grid reloads both lines.
        frm = Dialogos.Abrir(New FrmBancoGastos(banco_gasto.FillById(id, Sesion.getConn)))
        Assert.Equal(2, frm.dgvGastoCompraLinea.Rows.Count)
        Assert.Equal(tipo.descripcion, CStr(frm.dgvGastoCompraLinea.Rows(0).Cells(0).FormattedValue))
        ' Setting CurrentCell on row 0 picks the 100 line for Modificar. Agregar then stores the
        ' edit, so the grid holds 150 and 200 rather than a third row.
        frm.dgvGastoCompraLinea.CurrentCell = frm.dgvGastoCompraLinea.Rows(0).Cells(1)
        frm.btnModificar.PerformClick()
        frm.txtImporte.Text = "150"
        frm.btnAgregar.PerformClick()
        ' Clearing the selection first makes sure only row 1, the 200 line, is removed, which
        ' leaves a total of 150.
        frm.dgvGastoCompraLinea.ClearSelection()
        frm.dgvGastoCompraLinea.Rows(1).Selected = True
        frm.btnQuitar.PerformClick()
        Assert.Equal(150D, CDec(Control(frm, "lblTotal").Text))
        Aceptar(frm)

        ' After saving, only the 150 line is left in the table, and a single balanced process
        ' posts it.
        Assert.Equal(150D, CDec(Valor("SELECT SUM(importe) FROM banco_gasto_linea WHERE banco_gasto_id = @p0", id)))
        Assert.Equal(1, Balanceados(id))
        Assert.Equal(150D, Saldo(52102, id))
        ' Removing a line writes a log row under the removed line's id.
        Assert.Equal(1L, CLng(Valor("SELECT COUNT(*) FROM log WHERE accion = 'ELIMINACION GASTO BANCARIO' AND tabla = 'banco_gasto_linea' AND registro_id = @p0", quitada)))
        ' The first posting is replaced, not added to: the processes of the first save hold no more than the new lines.
        Assert.Equal(150D, CDec(Valor("SELECT SUM(debe - haber) FROM libro_diario WHERE cuenta_id = 52102 AND (FIND_IN_SET(proceso_id, @p0) OR proceso_id IN (SELECT proceso_id FROM banco_gasto_linea WHERE banco_gasto_id = @p1))", procesos, id)))
    End Sub

    <Fact>
    Public Sub LineasInvalidasYGastoSinLineasSeRechazan()
        Dim cuenta = NuevaCuenta(11102)
        Dim tipo = NuevoTipo("SELLADO", 52101)
        ' The count is taken first so the test can show below that no banco_gasto was written.
        Dim antes = CInt(Valor("SELECT COUNT(*) FROM banco_gasto"))
        Dim frm = Dialogos.Abrir(New FrmBancoGastos(Sesion, False))
        Elegir(frm, cuenta)
        ' A type with its own centre locks the combo on it; a type without one frees it with no centre chosen.
        frm.cbxTipoGasto.SelectedValue = CInt(Valor("SELECT id FROM gasto_tipo WHERE descripcion = 'GASTOS DE CHEQUERA'"))
        Assert.False(frm.cbxCentroCostos.Enabled)
        frm.cbxTipoGasto.SelectedValue = tipo.id
        ' With the free type and no centre chosen, adding puts an error on the centre combo and
        ' the grid stays empty.
        frm.txtImporte.Text = "50"
        frm.btnAgregar.PerformClick()
        Assert.Equal("Indique el centro de costos", frm.ErrorProvider1.GetError(frm.cbxCentroCostos))
        Assert.True(frm.cbxCentroCostos.Enabled)
        Assert.Equal(0, frm.dgvGastoCompraLinea.Rows.Count)

        ' The button is clicked with no Dialogos scope; the empty grid gets the error and the
        ' count below stays unchanged.
        CType(Control(frm, "btnAceptar"), Button).PerformClick()
        Assert.Equal("Cargue al menos una línea", frm.ErrorProvider1.GetError(frm.dgvGastoCompraLinea))
        Assert.Equal(antes, CInt(Valor("SELECT COUNT(*) FROM banco_gasto")))
        frm.Close()
    End Sub

    <Fact>
    Public Sub UnAsientoDesbalanceadoNoSeEscribe()
        ' The process is inserted inside a transaction, so the rollback below removes it as well.
        Dim p As New proceso("GASTOS BANCARIOS")
        Dim cls As New ClsMain
        cls.IniciarTrn()
        p.Insert(cls.getConn, cls.gettrn)
        ' A 100 debit against a 90 credit in the same currency leaves a gap of 10.
        Dim lineas As New List(Of libro_diario) From {
            New libro_diario With {.cuenta_id = 52102, .debe = 100, .proceso_id = p.id, .moneda_id = 1},
            New libro_diario With {.cuenta_id = 11102, .haber = 90, .proceso_id = p.id, .moneda_id = 1}}
        ' ThrowsAny accepts any exception type. The transaction is rolled back before the message
        ' is checked, and the count then confirms that no entry survives for this process.
        Dim ex = Assert.ThrowsAny(Of Exception)(Sub() libro_diario.AsientoContableTodo(lineas, cls.getConn, cls.gettrn))
        cls.gettrn.Rollback()
        Assert.Contains("no balancea", ex.Message)
        Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM libro_diario WHERE proceso_id = @p0", p.id)))
    End Sub
End Class
