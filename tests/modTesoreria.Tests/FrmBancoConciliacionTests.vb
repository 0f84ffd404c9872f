Imports System.Reflection
Imports modEntities
Imports Xunit

Public Class FrmBancoConciliacionTests
    Inherits Base

    ''' <summary>A bank with one peso account of the session's company on a new accounting account.</summary>
    Private Function NuevaCuentaBancaria(nombre As String) As banco_sucursal_cuenta
        ' Inserts in order an accounting account, a bank, its branch and an account of company 1
        ' in currency 1 on that accounting account, each using the id of the one before; 900000
        ' plus the bank id gives each bank branch its own banco_sucursal_id.
        Dim conn = Sesion.getConn
        Dim c As New cuenta With {.descripcion = "BANCO " & nombre, .moneda_id = 1}
        c.Insert(conn, Nothing)
        Dim b As New banco With {.nombre = nombre, .nro_banco = 1}
        b.Insert(conn, Nothing)
        Dim bs As New banco_sucursal With {.banco_id = b.id, .banco_sucursal_id = 900000 + b.id, .numero = 1, .nombre = "CENTRO"}
        bs.Insert(conn, Nothing)
        Dim bsc As New banco_sucursal_cuenta With {.banco_sucursal_id = bs.banco_sucursal_id, .numero = "100-" & b.id, .tipo = "CUENTA CORRIENTE",
                                                   .empresa_id = 1, .cuenta_id = c.id, .moneda_id = 1}
        bsc.Insert(conn, Nothing)
        ' The cached bank and account lists are cleared so the screen's combos include the new
        ' records.
        ClsEnumerados.Instancia.lst_Banco = Nothing
        ClsEnumerados.Instancia.lst_banco_sucursal = Nothing
        ClsEnumerados.Instancia.lst_banco_sucursal_cuenta = Nothing
        ClsEnumerados.Instancia.Cuentas = Nothing
        Return bsc
    End Function

    ''' <summary>A balanced entry: importe on the bank account (debe when positive) against the other account.</summary>
    Private Function Asiento(bsc As banco_sucursal_cuenta, importe As Decimal, contra As Integer, fecha As Date,
                             categoria As String, comprobante As String) As proceso
        ' A positive importe goes to debe of the bank account and haber of contra; a negative one
        ' flips the sides, e.g. -50 gives bank haber 50 and contra debe 50.
        Dim p As New proceso(categoria, comprobante, fecha)
        p.Insert(Sesion.getConn, Nothing)
        Dim lineas As New List(Of libro_diario) From {
            New libro_diario(bsc.cuenta_id, Math.Max(importe, 0), Math.Max(-importe, 0), True, fecha, p.id, 0, 1, True, comprobante),
            New libro_diario(contra, Math.Max(-importe, 0), Math.Max(importe, 0), True, fecha, p.id, 0, 1, True, comprobante)}
        libro_diario.AsientoContable(lineas, Sesion.getConn, Nothing)
        ' lst_libro_diario is reset so the returned proceso does not keep a line list read before
        ' the lines were posted.
        p.lst_libro_diario = Nothing
        Return p
    End Function

    Private Function LineaBanco(bsc As banco_sucursal_cuenta, p As proceso) As Integer
        ' The one line of the entry on the bank's accounting account.
        Return CInt(Valor("SELECT id FROM libro_diario WHERE proceso_id = @p0 AND cuenta_id = @p1", p.id, bsc.cuenta_id))
    End Function

    Private Shared Function Campo(Of T)(frm As FrmBancoConciliacion, nombre As String) As T
        ' Reads a private field of the form by reflection and casts it to T.
        Return CType(GetType(FrmBancoConciliacion).GetField(nombre, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm), T)
    End Function

    ''' <summary>Opens the screen and searches the account from desde to today, both filters on.</summary>
    Private Function Abrir(bsc As banco_sucursal_cuenta, desde As Date) As FrmBancoConciliacion
        Dim frm = Dialogos.Abrir(New FrmBancoConciliacion(Sesion))
        frm.cbxBanco.SelectedValue = bsc.Banco_sucursal.banco_id
        frm.cbxBancoCuenta.SelectedValue = bsc.id
        frm.dtpDesde.Value = desde
        frm.dtpHasta.Value = ClsMain.FechaHoy
        frm.btnBuscar.PerformClick()
        Return frm
    End Function

    Private Shared Function Fila(frm As FrmBancoConciliacion, concepto As String) As DataGridViewRow
        ' Single fails when no row or several rows contain the text, so each test uses distinct
        ' comprobantes.
        Return frm.dgvMovimientos.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(frm.colConcepto.Index).FormattedValue).Contains(concepto))
    End Function

    Private Shared Sub Seleccionar(frm As FrmBancoConciliacion, concepto As String)
        frm.dgvMovimientos.CurrentCell = Fila(frm, concepto).Cells(frm.colFecha.Index)
    End Sub

    ''' <summary>Clicks the tick cell of the row, as the user does while reconciling.</summary>
    Private Shared Sub Tildar(frm As FrmBancoConciliacion, concepto As String)
        Seleccionar(frm, concepto)
        ' Raises CellClick through the grid's protected OnCellClick on the tick column of the row,
        ' as a mouse click would; setting the cell value does not raise CellClick.
        Dim r = frm.dgvMovimientos.CurrentRow.Index
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(frm.dgvMovimientos, {New DataGridViewCellEventArgs(frm.colConciliado.Index, r)})
    End Sub

    ''' <summary>Opens the row's context menu (its Opening sets which options apply).</summary>
    Private Shared Sub AbrirMenu(frm As FrmBancoConciliacion)
        ' Raises Opening through the protected OnOpening without showing the menu.
        GetType(ToolStripDropDown).GetMethod("OnOpening", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(frm.cmsConciliacion, {New ComponentModel.CancelEventArgs()})
    End Sub

    ''' <summary>Fills a FrmIngresar and clicks Aceptar.</summary>
    Private Shared Function Aceptar(llenar As Action(Of Form)) As Action(Of Form)
        Return Sub(f)
                   llenar(f)
                   Buscar(Of Button)(f, "Aceptar").PerformClick()
               End Sub
    End Function

    Private Shared Sub Guardar(frm As FrmBancoConciliacion)
        ' Yes confirms the save and OK answers the notice; the last message must be the success
        ' notice.
        Using d As New Dialogos(DialogResult.Yes, DialogResult.OK)
            frm.btnGuardar.PerformClick()
            Assert.Equal("Los datos se han guardado con éxito.", d.Mensajes.Last())
        End Using
    End Sub

    Private Shared Function Balanceado(proceso_id As Integer) As Boolean
        ' True when SUM(debe) minus SUM(haber) over the proceso is zero.
        Return CDec(Valor("SELECT SUM(debe) - SUM(haber) FROM libro_diario WHERE proceso_id = @p0", proceso_id)) = 0D
    End Function

    <Fact>
    Public Sub BuscarMuestraSaldosYFiltra()
        Dim bsc = NuevaCuentaBancaria("BUSQUEDA")
        Dim desde = ClsMain.FechaHoy.AddDays(-10)
        ' Before desde: deposits of 100 and 30, only the 100 reconciled; from desde on: 1000
        ' reconciled and -50 pending.
        Dim previo = Asiento(bsc, 100, 11101, desde.AddDays(-5), "DEPOSITO", "P-1")
        Asiento(bsc, 30, 11101, desde.AddDays(-3), "DEPOSITO", "P-2")
        Valor("INSERT INTO banco_conciliacion (libro_diario_id, banco_conciliado, usuario_id) VALUES (@p0, @p1, 1)", LineaBanco(bsc, previo), desde.AddDays(-4))
        Dim dep = Asiento(bsc, 1000, 11101, desde.AddDays(1), "DEPOSITO", "B-1")
        Asiento(bsc, -50, 52101, desde.AddDays(2), "GASTOS BANCARIOS", "B-2")
        Valor("INSERT INTO banco_conciliacion (libro_diario_id, banco_conciliado, usuario_id) VALUES (@p0, @p1, 1)", LineaBanco(bsc, dep), desde.AddDays(3))

        Dim frm = Abrir(bsc, desde)
        ' Balances at desde: the system one counts both earlier deposits, 100 + 30 = 130, the
        ' reconciled one only the 100.
        Assert.Equal("$" & 130D.ToString("0.00"), frm.lblSaldoSist.Text)
        Assert.Equal("$" & 100D.ToString("0.00"), frm.lblSaldoConcil.Text)
        ' Only the two entries dated from desde on are listed.
        Assert.Equal(2, frm.dgvMovimientos.Rows.Count)
        Dim gasto = Fila(frm, "B-2")
        ' The concept joins category and comprobante; the origin column shows the category alone.
        Assert.Equal("GASTOS BANCARIOS B-2", gasto.Cells(frm.colConcepto.Index).FormattedValue)
        Assert.Equal("GASTOS BANCARIOS", gasto.Cells(frm.colOrigen.Index).FormattedValue)
        ' Running balances at B-2: system 130 + 1000 - 50 = 1080; reconciled 100 + 1000 = 1100,
        ' since B-2 is pending.
        Assert.Equal(1080D, CDec(gasto.Cells(frm.colSaldo.Index).Value))
        Assert.Equal(1100D, CDec(gasto.Cells(frm.colSaldoConcil.Index).Value))

        ' Pendientes off: only the reconciled deposit stays.
        frm.lklPendientes.LinkVisited = True
        ' LinkLabel has no PerformClick, so its protected OnLinkClicked is invoked with the
        ' label's first link.
        GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(frm.lklPendientes, {New LinkLabelLinkClickedEventArgs(frm.lklPendientes.Links(0))})
        Assert.Equal(1, frm.dgvMovimientos.Rows.Count)
        Assert.Contains("B-1", CStr(frm.dgvMovimientos.Rows(0).Cells(frm.colConcepto.Index).FormattedValue))
        frm.Close()
    End Sub

    <Fact>
    Public Sub ConciliaDosMovimientos()
        Dim bsc = NuevaCuentaBancaria("CONCILIA")
        Dim desde = ClsMain.FechaHoy.AddDays(-10)
        Dim dep = Asiento(bsc, 1000, 11101, desde.AddDays(1), "DEPOSITO", "C-1")
        Dim gas = Asiento(bsc, -50, 52101, desde.AddDays(2), "GASTOS BANCARIOS", "C-2")
        Asiento(bsc, 300, 11101, desde.AddDays(3), "DEPOSITO", "C-3")

        Dim frm = Abrir(bsc, desde)
        ' Ticking, adjusting and editing in these tests all come after Iniciar.
        frm.btnIniciar.PerformClick()
        Tildar(frm, "C-1")
        Tildar(frm, "C-2")
        ' C-1 and C-2 ticked give 1000 - 50 = 950; C-3 stays unticked, so its reconciled balance
        ' is 950 while its system balance is 950 + 300 = 1250.
        Assert.Equal("Total a Conciliar: $" & 950D.ToString("0.00"), frm.lblAConciliar.Text)
        Assert.Equal(950D, CDec(Fila(frm, "C-3").Cells(frm.colSaldoConcil.Index).Value))
        Assert.Equal(1250D, CDec(Fila(frm, "C-3").Cells(frm.colSaldo.Index).Value))
        Guardar(frm)

        ' Saving writes one banco_conciliacion row per ticked line, with user 1 and a date later
        ' than 1900-01-01.
        Assert.Equal(2, CInt(Valor("SELECT COUNT(*) FROM banco_conciliacion WHERE usuario_id = 1 AND banco_conciliado > '1900-01-01' AND libro_diario_id IN (@p0, @p1)", LineaBanco(bsc, dep), LineaBanco(bsc, gas))))
        ' As of tomorrow the account's reconciled balance is the 950 just saved.
        Assert.Equal(950D, libro_diario_av.getSaldoBancoConcilAFecha(Sesion.getConn, bsc.cuenta_id, ClsMain.FechaHoy.AddDays(1)))
        ' After saving the search is run again and the saved rows show as reconciled.
        Assert.Equal(950D, CDec(Fila(frm, "C-3").Cells(frm.colSaldoConcil.Index).Value))
        ' A row saved by a user does not untick: that takes Desconciliar.
        frm.btnIniciar.PerformClick()
        Tildar(frm, "C-1")
        ' The click on C-1 leaves the reconciled balance at 950.
        Assert.Equal(950D, CDec(Fila(frm, "C-3").Cells(frm.colSaldoConcil.Index).Value))
        frm.Close()
    End Sub

    <Fact>
    Public Sub AjusteConciliaElMovimientoAjustado()
        Dim bsc = NuevaCuentaBancaria("AJUSTE")
        Dim desde = ClsMain.FechaHoy.AddDays(-10)
        Dim dep = Asiento(bsc, 1000, 11101, desde.AddDays(1), "DEPOSITO", "A-1")

        Dim frm = Abrir(bsc, desde)
        frm.btnIniciar.PerformClick()
        Seleccionar(frm, "A-1")
        ' The inner dialogs' messages are copied here because their Dialogos lives and ends inside
        ' the handler.
        Dim mensajes As New List(Of String)
        ' An adjustment that does not balance is refused; then 5 of bank fees against the bank.
        Dim ajustar As Action(Of Form) = Sub(f As Form)
                          Dim dgv = CType(f.Controls.Find("dgvAjuste", True).Single(), DataGridView)
                          Dim banco = dgv.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("colCuenta").Value) = "BANCO AJUSTE")
                          ' 5 is put on haber of the bank row; the first try puts 4 on debe of the
                          ' commission account, so 4 against 5 is refused with the message checked
                          ' below.
                          banco.Cells("colHaber").Value = 5D
                          Using d As New Dialogos(ElegirFila("COMISIONES BANCARIAS"), DialogResult.OK)
                              Buscar(Of Button)(f, "Agregar Cuenta").PerformClick()
                              dgv.Rows(dgv.Rows.Count - 1).Cells("colDebe").Value = 4D
                              Buscar(Of Button)(f, "Aceptar").PerformClick()
                              mensajes.AddRange(d.Mensajes)
                          End Using
                          ' Raising the debe to 5 balances the adjustment, and the observation is
                          ' filled before accepting again.
                          dgv.Rows(dgv.Rows.Count - 1).Cells("colDebe").Value = 5D
                          CType(f.Controls.Find("txtObservacion", True).Single(), TextBox).Text = "Comision no informada"
                          Buscar(Of Button)(f, "Aceptar").PerformClick()
                      End Sub
        Using New Dialogos(ajustar)
            frm.btnAjustar.PerformClick()
        End Using
        Assert.Equal(String.Format("El ajuste no balancea: debe {0:N2}, haber {1:N2}.", 4D, 5D), mensajes.Single())
        ' The adjustment shows as -5 on A-1's row, and the amount to reconcile becomes 1000 - 5 =
        ' 995.
        Assert.Equal(-5D, CDec(Fila(frm, "A-1").Cells(frm.colAjuste.Index).Value))
        Assert.Equal("Total a Conciliar: $" & 995D.ToString("0.00"), frm.lblAConciliar.Text)
        Guardar(frm)

        ' The adjustment's proceso points back to the deposit's proceso through
        ' proceso.proceso_id.
        Dim ajuste = CInt(Valor("SELECT id FROM proceso WHERE proceso_id = @p0", dep.id))
        Assert.True(Balanceado(ajuste))
        Assert.Equal(5D, CDec(Valor("SELECT haber FROM libro_diario WHERE proceso_id = @p0 AND cuenta_id = @p1", ajuste, bsc.cuenta_id)))
        ' The observation is stored on the deposit's reconciliation row.
        Assert.Equal("Comision no informada", Valor("SELECT observaciones FROM banco_conciliacion WHERE libro_diario_id = @p0", LineaBanco(bsc, dep)))
        Assert.Equal(995D, libro_diario_av.getSaldoBancoConcilAFecha(Sesion.getConn, bsc.cuenta_id, ClsMain.FechaHoy.AddDays(1)))
        frm.Close()
    End Sub

    <Fact>
    Public Sub ObservacionFechaYDesconciliar()
        Dim bsc = NuevaCuentaBancaria("EDICION")
        Dim desde = ClsMain.FechaHoy.AddDays(-10)
        Dim dep = Asiento(bsc, 700, 11101, desde.AddDays(1), "DEPOSITO", "E-1")
        Dim ext = Asiento(bsc, -200, 11101, desde.AddDays(2), "EXTRACCION", "E-2")
        Dim idExt = LineaBanco(bsc, ext)
        ' E-2 is reconciled before the screen opens, so Desconciliar has a saved row to remove.
        Valor("INSERT INTO banco_conciliacion (libro_diario_id, banco_conciliado, usuario_id) VALUES (@p0, @p1, 1)", idExt, desde.AddDays(3))

        Dim frm = Abrir(bsc, desde)
        frm.btnIniciar.PerformClick()
        Seleccionar(frm, "E-1")
        Using New Dialogos(Aceptar(Sub(f) Buscar(Of TextBox)(f).Text = "Acreditado por ventanilla"))
            frm.btnObservacion.PerformClick()
        End Using
        ' The new date, four days after desde.
        Dim nueva = desde.AddDays(4)
        Using New Dialogos(Aceptar(Sub(f) Buscar(Of DateTimePicker)(f).Value = nueva))
            frm.btnModificarFecha.PerformClick()
        End Using
        Seleccionar(frm, "E-2")
        frm.btnDesconciliar.PerformClick()
        ' The reconciled balance at E-2 equals E-1's 700 alone, so E-2's -200 no longer counts.
        Assert.Equal(700D, CDec(Fila(frm, "E-2").Cells(frm.colSaldoConcil.Index).Value))
        Guardar(frm)

        Dim idDep = LineaBanco(bsc, dep)
        ' The changed date is stored as vencimiento of the deposit's bank line.
        Assert.Equal(nueva, CDate(Valor("SELECT vencimiento FROM libro_diario WHERE id = @p0", idDep)))
        Assert.Equal("Acreditado por ventanilla", Valor("SELECT observaciones FROM banco_conciliacion WHERE libro_diario_id = @p0 AND usuario_id = 1", idDep))
        Assert.Null(Valor("SELECT id FROM banco_conciliacion WHERE libro_diario_id = @p0", idExt))
        ' Unreconciling and changing the date each leave one log row, keyed by the journal line
        ' id.
        Assert.Equal(1, CInt(Valor("SELECT COUNT(*) FROM log WHERE accion = 'DESCONCILIAR OPERACION BANCARIA' AND registro_id = @p0", idExt)))
        Assert.Equal(1, CInt(Valor("SELECT COUNT(*) FROM log WHERE accion = 'MODIFICACION LIBRO DIARIO' AND registro_id = @p0", idDep)))
        frm.Close()
    End Sub

    ''' <summary>A deposit of a third-party cheque into the account: operation, cheque and its EGRESO movement.</summary>
    Private Function DepositoCheque(bsc As banco_sucursal_cuenta, nro As String, importe As Decimal, fecha As Date) As banco_operacion
        ' The entry's comprobante is "D-" followed by nro, the text the tests search for in the
        ' grid.
        Dim p = Asiento(bsc, importe, 11101, fecha, "DEPOSITO", "D-" & nro)
        Dim op As New banco_operacion With {.tipo = "DEPOSITO", .fechahora = fecha, .importe = importe, .usuario_id = 1,
                                            .banco_sucursal_cuenta_destino_id = bsc.id, .cuenta_id = bsc.cuenta_id, .proceso_id = p.id}
        op.Insert(Sesion.getConn, Nothing)
        Dim ch As New cheque With {.nro_cheque = nro, .importe = importe, .pertenece = "TERCERO", .banco = "BANCO EMISOR", .vencimiento = fecha}
        ch.Insert(Sesion.getConn, Nothing)
        Dim boc As New banco_operacion_cheque With {.cheque_id = ch.id, .banco_operacion_id = op.id}
        boc.Insert(Sesion.getConn, Nothing)
        ' The EGRESO movement is tied to the entry's line on 11101, the contra of the deposit.
        Dim contra = CInt(Valor("SELECT id FROM libro_diario WHERE proceso_id = @p0 AND cuenta_id = 11101", p.id))
        Dim mov As New cheque_movimiento With {.cheque_id = ch.id, .sucursal_id = 1, .banco_operacion_id = op.id, .libro_diario_id = contra,
                                               .fechahora = fecha, .movimiento_estado_id = movimiento_estado.getIdEstado("EGRESO", "EGRESO")}
        mov.Insert(Sesion.getConn, Nothing)
        Return op
    End Function

    <Fact>
    Public Sub RechazaUnChequeDeTercero()
        Dim bsc = NuevaCuentaBancaria("RECHAZO")
        Dim desde = ClsMain.FechaHoy.AddDays(-10)
        Dim op = DepositoCheque(bsc, "7788", 500, desde.AddDays(1))

        Dim frm = Abrir(bsc, desde)
        frm.btnIniciar.PerformClick()
        Seleccionar(frm, "D-7788")
        ' Cancel on the reason prompt rejects nothing: the grid keeps its one row.
        Using New Dialogos(DialogResult.Cancel)
            frm.btnRechazarCheque.PerformClick()
        End Using
        Assert.Equal(1, frm.dgvMovimientos.Rows.Count)
        ' Choosing the first reason and accepting adds the reversal row.
        Using New Dialogos(Aceptar(Sub(f) Buscar(Of ComboBox)(f).SelectedIndex = 0))
            frm.btnRechazarCheque.PerformClick()
        End Using
        Assert.Equal(2, frm.dgvMovimientos.Rows.Count)
        ' The reversal row offers to undo the rejection; then the cheque is rejected again.
        Seleccionar(frm, "RECHAZO CHEQUE BANCO")
        AbrirMenu(frm)
        ' The menu's text follows the current row: on the reversal it offers to undo.
        Assert.Equal("Deshacer Rechazo de Cheque", frm.btnRechazarCheque.Text)
        frm.btnRechazarCheque.PerformClick()
        Assert.Equal(1, frm.dgvMovimientos.Rows.Count)
        Seleccionar(frm, "D-7788")
        AbrirMenu(frm)
        Assert.Equal("Rechazar Cheque", frm.btnRechazarCheque.Text)
        Using New Dialogos(Aceptar(Sub(f) Buscar(Of ComboBox)(f).SelectedIndex = 0))
            frm.btnRechazarCheque.PerformClick()
        End Using
        Assert.Equal(2, frm.dgvMovimientos.Rows.Count)
        ' The 500 deposit and the -500 reversal net to 0 to reconcile.
        Assert.Equal("Total a Conciliar: $" & 0D.ToString("0.00"), frm.lblAConciliar.Text)
        Guardar(frm)

        Dim cheque_id = CInt(Valor("SELECT cheque_id FROM banco_operacion_cheque WHERE banco_operacion_id = @p0", op.id))
        ' A rejected cheque gets a rechazado date different from 1900-01-01.
        Assert.NotEqual(#1/1/1900#, CDate(Valor("SELECT rechazado FROM cheque WHERE id = @p0", cheque_id)))
        Dim rechazo = CInt(Valor("SELECT p.id FROM proceso p JOIN proceso_cat c ON c.id = p.proceso_cat_id JOIN libro_diario ld ON ld.proceso_id = p.id" &
                                 " WHERE c.nombre = 'RECHAZO CHEQUE BANCO' AND p.comprobante = 'D-7788' AND ld.cuenta_id = @p0", bsc.cuenta_id))
        Assert.True(Balanceado(rechazo))
        ' The reversal credits the bank 500 and debits 11101 500, the opposite of the deposit.
        Assert.Equal(500D, CDec(Valor("SELECT haber FROM libro_diario WHERE proceso_id = @p0 AND cuenta_id = @p1", rechazo, bsc.cuenta_id)))
        Assert.Equal(500D, CDec(Valor("SELECT debe FROM libro_diario WHERE proceso_id = @p0 AND cuenta_id = 11101", rechazo)))
        ' Both bank lines are reconciled and cancel out.
        Assert.Equal(2, CInt(Valor("SELECT COUNT(*) FROM banco_conciliacion bc JOIN libro_diario ld ON ld.id = bc.libro_diario_id WHERE ld.cuenta_id = @p0 AND bc.usuario_id = 1", bsc.cuenta_id)))
        ' Both bank lines are saved as reconciled and net to a reconciled balance of 0.
        Assert.Equal(0D, libro_diario_av.getSaldoBancoConcilAFecha(Sesion.getConn, bsc.cuenta_id, ClsMain.FechaHoy.AddDays(1)))
        frm.Close()
    End Sub

    <Fact>
    Public Sub IngresaUnChequeRechazadoPorElBanco()
        Dim bsc = NuevaCuentaBancaria("INGRESO")
        Dim op = DepositoCheque(bsc, "9911", 250, ClsMain.FechaHoy.AddDays(-2))
        Dim frm = Abrir(bsc, ClsMain.FechaHoy.AddDays(-10))
        Dim movimientos = "SELECT COUNT(*) FROM cheque_movimiento WHERE cheque_id = (SELECT cheque_id FROM banco_operacion_cheque WHERE banco_operacion_id = @p0)"
        ' No declines the confirmation, so the cheque keeps its single movement.
        Using New Dialogos(ElegirFila("9911"), DialogResult.No)
            frm.btnIngresarCheque.PerformClick()
        End Using
        Assert.Equal(1, CInt(Valor(movimientos, op.id)))
        ' Yes confirms and OK answers the notice; the first message is the confirmation naming
        ' cheque 9911.
        Using d As New Dialogos(ElegirFila("9911"), DialogResult.Yes, DialogResult.OK)
            frm.btnIngresarCheque.PerformClick()
            Assert.Equal("¿Confirma que desea ingresar el cheque Nro 9911?", d.Mensajes.First())
        End Using
        Dim cheque_id = CInt(Valor("SELECT cheque_id FROM banco_operacion_cheque WHERE banco_operacion_id = @p0", op.id))
        ' Ingresar adds one movement in state EN CARTERA - RECHAZADO BANCO in branch 1.
        Assert.Equal(1, CInt(Valor("SELECT COUNT(*) FROM cheque_movimiento m JOIN movimiento_estado e ON e.id = m.movimiento_estado_id WHERE m.cheque_id = @p0 AND e.nombre = 'EN CARTERA - RECHAZADO BANCO' AND m.sucursal_id = 1", cheque_id)))
        frm.Close()
    End Sub

    ''' <summary>A saved bank expense line of importe on the account, with its own process and entry (a credit's entry on the same sides, negated).</summary>
    Private Function GastoBancario(bsc As banco_sucursal_cuenta, tipo As gasto_tipo, importe As Decimal, fecha As Date, comprobante As String,
                                   Optional credito As Boolean = False) As banco_gasto_linea
        ' -importe is passed, so the bank gets haber importe and the expense account debe importe;
        ' for a credit the UPDATE negates both, e.g. 30 becomes bank haber -30 and debe -30 on the
        ' expense account.
        Dim p = Asiento(bsc, -importe, tipo.cuenta_id, fecha, If(credito, "CREDITO BANCARIOS", "GASTOS BANCARIOS"), comprobante)
        If credito Then Valor("UPDATE libro_diario SET debe = -debe, haber = -haber WHERE proceso_id = @p0", p.id)
        ' A banco_gasto header on the account, then one line tying it to the proceso, the expense
        ' type and branch 1.
        Dim bg As New banco_gasto With {.fechahora = fecha, .banco_sucursal_cuenta_id = bsc.id}
        bg.Insert(Sesion.getConn, Nothing)
        Dim l As New banco_gasto_linea With {.banco_gasto_id = bg.id, .proceso_id = p.id, .gasto_tipo_id = tipo.id, .centro_costo_id = 101,
                                             .sucursal_id = 1, .importe = importe}
        l.Insert(Sesion.getConn, Nothing)
        Return l
    End Function

    <Fact>
    Public Sub ModificaYEliminaGastosBancarios()
        Dim bsc = NuevaCuentaBancaria("GASTOS")
        Dim desde = ClsMain.FechaHoy.AddDays(-10)
        ' The expense type points at account 52101, the contra of its entries.
        Dim tipo As New gasto_tipo With {.descripcion = "MANTENIMIENTO " & bsc.id, .pertenece = "GASTOS BANCARIOS", .cuenta_id = 52101}
        tipo.Insert(Sesion.getConn, Nothing)
        Dim modificado = GastoBancario(bsc, tipo, 50, desde.AddDays(1), "G-1")
        Dim eliminado = GastoBancario(bsc, tipo, 20, desde.AddDays(2), "G-2")
        Dim credito = GastoBancario(bsc, tipo, 30, desde.AddDays(3), "C-3", credito:=True)

        Dim frm = Abrir(bsc, desde)
        frm.btnIniciar.PerformClick()
        Seleccionar(frm, "G-1")
        Dim importe As Action(Of Form) = Sub(f)
                                             ' "6o" is not a number: accepting shows the checked
                                             ' message, and the prompt is then given 60 and
                                             ' accepted.
                                             Buscar(Of TextBox)(f).Text = "6o"
                                             Using d As New Dialogos(DialogResult.OK)
                                                 Buscar(Of Button)(f, "Aceptar").PerformClick()
                                                 Assert.Equal("El valor ingresado no es un número válido.", d.Mensajes.Single())
                                             End Using
                                             Buscar(Of TextBox)(f).Text = "60"
                                             Buscar(Of Button)(f, "Aceptar").PerformClick()
                                         End Sub
        Using New Dialogos(importe)
            frm.btnModificarGastoImporte.PerformClick()
        End Using
        ' The modified expense shows 60 in the debit column.
        Assert.Equal(60D, CDec(Fila(frm, "G-1").Cells(frm.DebitoDataGridView.Index).Value))
        Seleccionar(frm, "C-3")
        ' The credit's amount is changed from 30 to 40.
        Using New Dialogos(Aceptar(Sub(f) Buscar(Of TextBox)(f).Text = "40"))
            frm.btnModificarGastoImporte.PerformClick()
        End Using
        Seleccionar(frm, "G-2")
        Using New Dialogos(DialogResult.Yes)
            ' Yes confirms; the row stays, marked with the "Gasto eliminado" tooltip, until the
            ' save.
            frm.btnEliminarGasto.PerformClick()
        End Using
        Assert.Equal("Gasto eliminado", Fila(frm, "G-2").Cells(frm.colImagen.Index).ToolTipText)
        Guardar(frm)

        Assert.Equal(60D, CDec(Valor("SELECT importe FROM banco_gasto_linea WHERE id = @p0", modificado.id)))
        ' The new 60 reaches the bank's haber in the expense's own entry, which still balances.
        Assert.Equal(60D, CDec(Valor("SELECT haber FROM libro_diario WHERE proceso_id = @p0 AND cuenta_id = @p1", modificado.proceso_id, bsc.cuenta_id)))
        Assert.True(Balanceado(modificado.proceso_id))
        ' the credit's entries keep their sides and sign
        Assert.Equal(-40D, CDec(Valor("SELECT haber FROM libro_diario WHERE proceso_id = @p0 AND cuenta_id = @p1", credito.proceso_id, bsc.cuenta_id)))
        Assert.Equal(-40D, CDec(Valor("SELECT debe FROM libro_diario WHERE proceso_id = @p0 AND cuenta_id = 52101", credito.proceso_id)))
        ' Deleting removes the line, every journal line of its proceso and its banco_gasto header.
        Assert.Null(Valor("SELECT id FROM banco_gasto_linea WHERE id = @p0", eliminado.id))
        Assert.Null(Valor("SELECT id FROM libro_diario WHERE proceso_id = @p0", eliminado.proceso_id))
        Assert.Null(Valor("SELECT id FROM banco_gasto WHERE id = @p0", eliminado.banco_gasto_id))
        ' After the save, the deleted expense's row is gone: two of three remain.
        Assert.Equal(2, frm.dgvMovimientos.Rows.Count)
        frm.Close()
    End Sub

    <Fact>
    Public Sub FueraDeEdicionMuestraAsientoComprobanteYExporta()
        Dim bsc = NuevaCuentaBancaria("CONSULTA")
        Dim op = DepositoCheque(bsc, "4455", 800, ClsMain.FechaHoy.AddDays(-2))
        Dim frm = Abrir(bsc, ClsMain.FechaHoy.AddDays(-10))
        Seleccionar(frm, "D-4455")

        ' F12 is raised through the grid's protected OnKeyDown; it opens the entry report, whose
        ' header shows 800 on both sides.
        GetType(DataGridView).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(frm.dgvMovimientos, {New KeyEventArgs(Keys.F12)})
        Dim asiento = Application.OpenForms.OfType(Of modReportes.FrmConsultaReports).Last()
        Assert.Contains("Total Debe: " & 800D.ToString("N2") & "   Total Haber: " & 800D.ToString("N2"), asiento.ReportViewer1.txtEncabezado.Text)
        asiento.Close()

        ' The menu's Opening runs first so Imprimir matches the current row.
        AbrirMenu(frm)
        frm.btnImprimir.PerformClick()
        Dim comprobante = Application.OpenForms.OfType(Of modReportes.FrmConsultaReports).Last()
        Assert.Contains("Operación Nro: " & op.id, comprobante.ReportViewer1.txtEncabezado.Text)
        ' The receipt's first detail row carries the cheque number.
        Assert.Equal("4455", comprobante.ReportViewer1.dgvDatos.Rows(0).Cells("Numero").Value)
        comprobante.Close()

        ' A unique name in the temp folder, so no earlier file is read.
        Dim archivo = IO.Path.Combine(IO.Path.GetTempPath(), "conciliacion_" & Guid.NewGuid().ToString("N") & ".csv")
        ' The file dialog: its file name box, then Save.
        Dim guardarComo As Action(Of Form) = Sub(f)
                                                 ' Of the dialog's combo boxes, the one whose text
                                                 ' ends in .csv and has no wildcard is the file name
                                                 ' box, not the type filter.
                                                 f.Controls.Cast(Of Control).OfType(Of ComboBox).First(Function(c) c.Text.EndsWith(".csv") AndAlso Not c.Text.Contains("*")).Text = archivo
                                                 Buscar(Of Button)(f, "Save").PerformClick()
                                             End Sub
        Using New Dialogos(guardarComo)
            frm.btnExcel.PerformClick()
        End Using
        ' The file is deleted before the assertions, so it is removed even if one fails.
        Dim lineas = IO.File.ReadAllLines(archivo)
        IO.File.Delete(archivo)
        ' A header line plus one row for the single deposit.
        Assert.Equal(2, lineas.Length)
        Assert.StartsWith("Fecha;Concepto;Credito;Debito;Ajuste;Importe", lineas(0))
        ' Fields are separated by semicolons; the deposit's 800 sits in the Credito column,
        ' formatted N2.
        Assert.Contains(";DEPOSITO D-4455;" & 800D.ToString("N2") & ";", lineas(1))
        frm.Close()
    End Sub
End Class
