Imports System.Reflection
Imports modEntities
Imports Xunit

Public Class FrmOrdenPagoLiquidacionTests
    Inherits Base

    ''' <summary>A supplier with an expense of 12100 posted and unpaid (payables account 21101).</summary>
    Friend Shared Function ProveedorConDeuda(ses As ClsVariablesSesion, Optional importe As Decimal = 12100) As proveedor
        ' Each call builds a new chain: entidad, proveedor, proceso, gasto, one gasto_linea and
        ' two libro_diario rows, all tied by the ids each Insert assigns. The random upper-case
        ' eight-character suffix keeps supplier names distinct across calls and runs.
        Dim ent As New entidad With {.apellido = "PROVEEDOR " & Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper}
        ent.Insert(ses.getConn, Nothing)
        Dim prov As New proveedor With {.entidad_id = ent.id, .razon_social = ent.apellido, .condimpgan = "SI"}
        prov.Insert(ses.getConn, Nothing)
        ' The proceso groups the expense: the gasto and both ledger rows below point to proc.id,
        ' so the expense's entry can be found by that process.
        Dim proc As New proceso("GASTOS", "G A 0001-00000777", ClsMain.FechaHoy, "")
        proc.Insert(ses.getConn, Nothing)
        Dim g As New gasto With {.proveedor_id = prov.id, .proceso_id = proc.id, .tipo = "A", .comprobante = "0001-00000777",
                                 .fecha = ClsMain.FechaHoy, .vencimiento = ClsMain.FechaHoy, .conciliado = True}
        g.Insert(ses.getConn, Nothing)
        ' A single expense line carries the whole amount. Its description "TALONARIOS" is what the
        ' voucher detail form shows in the first test.
        Call New gasto_linea With {.gasto_id = g.id, .gasto_tipo_id = 2, .sucursal_id = 1, .moneda_id = 1, .descripcion = "TALONARIOS", .cantidad = 1, .importe = importe}.Insert(ses.getConn, Nothing)
        ' The entry balances: it debits 52201 and credits the payables account 21101 with the same
        ' amount. The credit in 21101 is the unpaid debt that the order form lists and that
        ' FillDeudaProvEnFechaCuentas reports.
        For Each l In {New libro_diario With {.cuenta_id = 52201, .debe = importe}, New libro_diario With {.cuenta_id = 21101, .haber = importe}}
            ' Both rows share the entity, process, due date, currency, branch and voucher number,
            ' so together they are one voucher of this supplier due today.
            l.entidad_id = ent.id : l.proceso_id = proc.id : l.vencimiento = ClsMain.FechaHoy : l.conciliado = True
            l.moneda_id = 1 : l.sucursal_id = 1 : l.comprobante = "0001-00000777"
            l.Insert(ses.getConn, Nothing)
        Next
        ' The cash that pays it, so the cash account is not left short for other tests.
        Apertura(11101, 1, importe)
        Return prov
    End Function

    ''' <summary>Double-clicks a cell of the grid, as the user ticks a voucher.</summary>
    Friend Shared Sub DobleClic(dgv As DataGridView, columna As Integer, fila As Integer)
        ' CurrentCell is set first, so the form's handler finds the same current row it would have
        ' after a real double-click.
        dgv.CurrentCell = dgv.Rows(fila).Cells(columna)
        ' OnCellDoubleClick is protected, so it is reached by reflection. It raises
        ' CellDoubleClick with the given column and row, and the form's own handler reacts as it
        ' would to the user.
        GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(dgv, New Object() {New DataGridViewCellEventArgs(columna, fila)})
    End Sub

    ''' <summary>Works DlgPagoProveedor: the payment method and amount, then Aceptar.</summary>
    Friend Shared Function Pagar(forma_pago_id As Integer, importe As String, Optional mas As Action(Of DlgPagoProveedor) = Nothing) As Action(Of Form)
        ' Returns an action for Dialogos to run on the DlgPagoProveedor that opens when the order
        ' form asks for a payment. Nothing is done to the form until then.
        Return Sub(f)
                   Dim dlg = CType(f, DlgPagoProveedor)
                   dlg.cbxFormaPago.SelectedValue = forma_pago_id
                   dlg.txtImporte.Text = importe
                   ' mas runs after the method and amount are set, so it can fill the fields that
                   ' method needs, such as account, cheque number and due date, before Aceptar.
                   If mas IsNot Nothing Then mas(dlg)
                   dlg.btnAceptar.PerformClick()
               End Sub
    End Function

    Private Shared Function SumaAsiento(proceso_id As Integer, columna As String) As Decimal
        ' The column name is concatenated into the SQL, so callers pass only "debe" or "haber".
        ' COALESCE turns a process with no ledger rows into 0 instead of NULL.
        Return CDec(Valor("SELECT COALESCE(SUM(" & columna & "), 0) FROM libro_diario WHERE proceso_id = @p0", proceso_id))
    End Function

    <Fact>
    Public Sub OrdenPagadaEnEfectivoCancelaLaDeuda()
        Dim prov = ProveedorConDeuda(Sesion)
        Dim frm = Dialogos.Abrir(New FrmOrdenPagoLiquidacion(prov, Sesion))
        ' The only voucher listed is the expense ProveedorConDeuda just posted.
        Assert.Equal(1, frm.dgvComprobantes.Rows.Count)
        DobleClic(frm.dgvComprobantes, frm.colSeleccionado.Index, 0)
        ' A ticked voucher with no payment yet leaves Aceptar disabled.
        Assert.False(frm.btnAceptar.Enabled)
        ' F10 saves only when Aceptar is enabled: with no payment yet it does nothing.
        Using d As New Dialogos(DialogResult.Yes, DialogResult.OK)
            ' OnKeyDown is protected on Form, so F10 is delivered by reflection as if pressed on
            ' the form.
            GetType(Form).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {New KeyEventArgs(Keys.F10)})
            Assert.Empty(d.Mensajes)
        End Using
        ' No order was written for the supplier.
        Assert.Null(Valor("SELECT id FROM orden_pago WHERE proveedor_id = @p0", prov.id))
        ' Double-clicking another column shows the voucher's detail: the expense's lines.
        DobleClic(frm.dgvComprobantes, frm.comprobanteDataGridView.Index, 0)
        ' Single checks that exactly one detail form is open.
        Dim detalle = Application.OpenForms.OfType(Of FrmDetalleOrdenPago).Single()
        Assert.Equal("TALONARIOS", detalle.dgvDetalleGasto.Rows(0).Cells("coldescripcion").FormattedValue)
        ' The detail form is closed, so it does not stay among Application.OpenForms for later
        ' lookups.
        detalle.Close()

        ' Payment method 1 for the full 12100 of the ticked voucher.
        Using New Dialogos(Pagar(1, "12100"))
            frm.btnAgregarPago.PerformClick()
        End Using
        Assert.Equal(1, frm.dgvFormaPago.Rows.Count)
        ' Once the payment is added, Aceptar turns on.
        Assert.True(frm.btnAceptar.Enabled)
        ' Yes confirms the save and OK dismisses the notice. The last message recorded is the one
        ' saying it was saved.
        Using d As New Dialogos(DialogResult.Yes, DialogResult.OK)
            frm.btnAceptar.PerformClick()
            Assert.Contains("se han Guardado", d.Mensajes.Last())
        End Using

        ' A confirmado date later than 1900-01-01 selects an order that was confirmed, not just
        ' written.
        Dim op = CInt(Valor("SELECT id FROM orden_pago WHERE proveedor_id = @p0 AND confirmado > '1900-01-01'", prov.id))
        Dim proceso = CInt(Valor("SELECT proceso_id FROM orden_pago WHERE id = @p0", op))
        ' gasto_id > 0 picks the order line that settles the expense.
        Assert.Equal(CDec(12100), CDec(Valor("SELECT importe FROM orden_pago_linea WHERE orden_pago_id = @p0 AND gasto_id > 0", op)))
        ' The cash payment is linked both to the order and to the order's process.
        Assert.Equal(CDec(12100), CDec(Valor("SELECT importe FROM pago_prov WHERE orden_pago_id = @p0 AND forma_pago_id = 1 AND proceso_id = @p1", op, proceso)))
        ' The entry balances: the payables debited, the cash credited.
        Assert.Equal(CDec(12100), SumaAsiento(proceso, "debe"))
        Assert.Equal(CDec(12100), SumaAsiento(proceso, "haber"))
        ' The credit side is the cash account 11101, which Apertura funded in ProveedorConDeuda.
        Assert.Equal(CDec(12100), CDec(Valor("SELECT haber FROM libro_diario WHERE proceso_id = @p0 AND cuenta_id = 11101", proceso)))
        ' With the payment posted, nothing of this supplier is left owing in 21101 at today's
        ' date.
        Assert.Empty(libro_diario.FillDeudaProvEnFechaCuentas(prov, ClsMain.FechaHoy, "21101"))
    End Sub

    ''' <summary>Opens the order form and ticks the supplier's first voucher.</summary>
    Private Function AbrirYMarcar(prov As proveedor) As FrmOrdenPagoLiquidacion
        ' Ticking row 0 works because the supplier has exactly one voucher at this point.
        Dim frm = Dialogos.Abrir(New FrmOrdenPagoLiquidacion(prov, Sesion))
        DobleClic(frm.dgvComprobantes, frm.colSeleccionado.Index, 0)
        Return frm
    End Function

    Private Shared Sub Guardar(frm As FrmOrdenPagoLiquidacion)
        ' The same confirm-and-notice sequence as the first test. The assertion fails if no save
        ' notice was the last message shown.
        Using d As New Dialogos(DialogResult.Yes, DialogResult.OK)
            frm.btnAceptar.PerformClick()
            Assert.Contains("se han Guardado", d.Mensajes.Last())
        End Using
    End Sub

    Private Shared Function ProcesoDeLaOrden(prov As proveedor) As Integer
        ' The newest order is taken by highest id, because in the advance test the supplier
        ' already has an earlier order.
        Return CInt(Valor("SELECT proceso_id FROM orden_pago WHERE proveedor_id = @p0 ORDER BY id DESC LIMIT 1", prov.id))
    End Function

    <Fact>
    Public Sub OrdenPagadaConChequeDeTerceroYEcheqPropio()
        Dim prov = ProveedorConDeuda(Sesion)
        ' A third-party cheque in the branch's cartera, and a bank account in pesos for the own e-cheq.
        Dim fpTercero = ClsEnumerados.Instancia.Formas_Pago.Find(Function(f) f.tipo = "CHEQUE TERCERO" AndAlso f.aplicable.Contains("PROVEEDOR"))
        If fpTercero Is Nothing Then
            fpTercero = New forma_pago With {.nombre = "CHEQUE DE TERCERO A PROVEEDOR", .tipo = "CHEQUE TERCERO", .aplicable = "PROVEEDOR", .orden = 103, .moneda_id = 1, .cuenta_id = 11104}
            fpTercero.Insert(Sesion.getConn, Nothing)
            ClsEnumerados.Instancia.Formas_Pago = Nothing
        End If
        ' The cheque number is made from the time down to milliseconds, so each run inserts a new
        ' number. The cheque covers 5000 of the 12100 debt.
        Dim tercero As New cheque With {.nro_cheque = "77" & Now.ToString("HHmmssfff"), .importe = 5000, .pertenece = "TERCERO", .banco = "BANCO GALICIA",
                                        .fecha_emision = ClsMain.FechaHoy, .vencimiento = ClsMain.FechaHoy.AddDays(30)}
        tercero.Insert(Sesion.getConn, Nothing)
        ' An INGRESO movement at branch 1 places the cheque in that branch's cartera, where the
        ' picker finds it.
        Call New cheque_movimiento With {.cheque_id = tercero.id, .sucursal_id = 1, .movimiento_estado_id = movimiento_estado.getIdEstado("INGRESO", "INGRESO"), .fechahora = ClsMain.FechaHora}.Insert(Sesion.getConn, Nothing)
        Dim banco As New banco With {.nombre = "BANCO PROVINCIA"}
        banco.Insert(Sesion.getConn, Nothing)
        Dim suc As New banco_sucursal With {.banco_id = banco.id, .nombre = "CENTRO"}
        suc.Insert(Sesion.getConn, Nothing)
        ' Accounts point to the branch by its code banco_sucursal_id.
        suc.banco_sucursal_id = suc.id
        suc.Update(Sesion.getConn, Nothing)
        ' The account number embeds the cheque id, so it differs per run. Ledger account 11102 is
        ' the one the own cheque is expected to credit.
        Dim cuenta As New banco_sucursal_cuenta With {.banco_sucursal_id = suc.banco_sucursal_id, .numero = "555-" & tercero.id, .empresa_id = 1, .cuenta_id = 11102, .moneda_id = 1}
        cuenta.Insert(Sesion.getConn, Nothing)
        ClsEnumerados.Instancia.lst_CuentasBancarias = Nothing

        Dim frm = AbrirYMarcar(prov)
        ' Choosing the method opens the picker of cheques in cartera; the cheque sets the amount.
        Using New Dialogos(New Action(Of Form)(Sub(f)
                               Dim dlg = CType(f, DlgPagoProveedor)
                               ' The inner Dialogos handles the cartera picker that opens when the
                               ' method changes, choosing the row with this cheque's number.
                               Using New Dialogos(ElegirFila(tercero.nro_cheque))
                                   dlg.cbxFormaPago.SelectedValue = fpTercero.id
                               End Using
                               ' Only the integer part is compared, by splitting on either comma
                               ' or period, so the check does not depend on the decimal separator
                               ' the text uses.
                               Assert.Equal("5000", dlg.txtImporte.Text.Split(","c, "."c)(0))
                               dlg.btnAceptar.PerformClick()
                           End Sub))
            frm.btnAgregarPago.PerformClick()
        End Using
        ' Method 102 pays the rest: 12100 - 5000 = 7100, from the new peso account, with its own
        ' number and a due date 15 days ahead.
        Using New Dialogos(Pagar(102, "7100", Sub(dlg)
                                                  dlg.cbxCuenta.SelectedValue = cuenta.id
                                                  dlg.txtNroCheque.Text = "00012345"
                                                  dlg.dtpVencimiento.Value = ClsMain.FechaHoy.AddDays(15)
                                              End Sub))
            frm.btnAgregarPago.PerformClick()
        End Using
        ' One row per payment: the third-party cheque and the own e-cheq.
        Assert.Equal(2, frm.dgvFormaPago.Rows.Count)
        Guardar(frm)

        Dim proceso = ProcesoDeLaOrden(prov)
        Dim egreso = movimiento_estado.getIdEstado("EGRESO", "EGRESO")
        ' The third-party cheque leaves the cartera: an EGRESO movement linked to a supplier
        ' payment.
        Assert.NotNull(Valor("SELECT id FROM cheque_movimiento WHERE cheque_id = @p0 AND movimiento_estado_id = @p1 AND pago_prov_id > 0", tercero.id, egreso))
        ' Saving created the own cheque as a cheque row, carrying the account's bank name and the
        ' amount paid with it.
        Dim propio = CInt(Valor("SELECT id FROM cheque WHERE pertenece = 'PROPIO' AND nro_cheque = '00012345' AND banco_sucursal_cuenta_id = @p0 AND importe = 7100 AND banco = 'BANCO PROVINCIA'", cuenta.id))
        ' The own cheque's EGRESO movement points to the ledger row it produced.
        Dim ld = CInt(Valor("SELECT libro_diario_id FROM cheque_movimiento WHERE cheque_id = @p0 AND movimiento_estado_id = @p1", propio, egreso))
        ' The own cheque credits the bank account at its due date; the third-party one its method's account.
        Assert.Equal(CDec(7100), CDec(Valor("SELECT haber FROM libro_diario WHERE id = @p0 AND cuenta_id = 11102 AND proceso_id = @p1 AND DATE(vencimiento) = @p2", ld, proceso, ClsMain.FechaHoy.AddDays(15))))
        Assert.Equal(CDec(5000), CDec(Valor("SELECT haber FROM libro_diario WHERE proceso_id = @p0 AND cuenta_id = @p1", proceso, fpTercero.cuenta_id)))
        ' However the two credits are split, the entry stays balanced.
        Assert.Equal(SumaAsiento(proceso, "debe"), SumaAsiento(proceso, "haber"))
    End Sub

    <Fact>
    Public Sub AnticipoAlProveedorYSuUsoTopeadoPorElSaldo()
        Dim prov = ProveedorConDeuda(Sesion)
        ' Extra cash for the 3000 advance, on top of the 12100 ProveedorConDeuda already
        ' deposited.
        Apertura(11101, 1, 3000)
        ' An order that only advances 3000 to the supplier, paid in cash.
        Dim frm = Dialogos.Abrir(New FrmOrdenPagoLiquidacion(prov, Sesion))
        ' FrmAgregarRecargo takes the advance's description and amount.
        Using New Dialogos(New Action(Of Form)(Sub(f)
                               Dim far = CType(f, FrmAgregarRecargo)
                               far.txtDescricpion.Text = "ADELANTO"
                               far.txtImporte.Text = "3000"
                               far.btnAceptar.PerformClick()
                           End Sub))
            frm.btnAgregarAnticipo.PerformClick()
        End Using
        ' The advance is added as a second row beside the expense.
        Assert.Equal(2, frm.dgvComprobantes.Rows.Count)
        Using New Dialogos(Pagar(1, "3000"))
            frm.btnAgregarPago.PerformClick()
        End Using
        Guardar(frm)
        ' Once saved, the supplier's balance in the advances account 11401 is the 3000 just paid.
        Assert.Equal(CDec(3000), libro_diario.FillSaldosProvEnFechaCuentas(prov, "11401").First.v_Importe)

        ' The next order pays the 12100 with the advance in two parts (asked on opening, at most what is left of its 3000) and cash.
        frm = AbrirYMarcar(prov)
        Dim mensajes As List(Of String) = Nothing
        ' Yes answers the question asked on opening the payment dialog. The dialog then comes with
        ' method 701 preselected.
        Using New Dialogos(DialogResult.Yes, New Action(Of Form)(Sub(f)
                                                 Dim dlg = CType(f, DlgPagoProveedor)
                                                 Assert.Equal(701, CInt(dlg.cbxFormaPago.SelectedValue))
                                                 ' 4000 exceeds the 3000 advance, so Aceptar is
                                                 ' refused with one message. Then 1000 is accepted.
                                                 dlg.txtImporte.Text = "4000"
                                                 Using d As New Dialogos(DialogResult.OK)
                                                     dlg.btnAceptar.PerformClick()
                                                     mensajes = d.Mensajes
                                                 End Using
                                                 dlg.txtImporte.Text = "1000"
                                                 dlg.btnAceptar.PerformClick()
                                             End Sub))
            frm.btnAgregarPago.PerformClick()
        End Using
        Assert.Equal("El importe no puede ser superior al Anticipo", mensajes.Single())
        ' A second advance payment offers only the 2000 left, and takes no more.
        Dim ofrecido As String = Nothing
        ' The second advance payment offers what is left: 3000 - 1000 = 2000. 2500 is refused the
        ' same way, then 2000 is accepted.
        Using New Dialogos(DialogResult.Yes, New Action(Of Form)(Sub(f)
                                                 Dim dlg = CType(f, DlgPagoProveedor)
                                                 ofrecido = dlg.txtImporte.Text
                                                 dlg.txtImporte.Text = "2500"
                                                 Using d As New Dialogos(DialogResult.OK)
                                                     dlg.btnAceptar.PerformClick()
                                                     mensajes = d.Mensajes
                                                 End Using
                                                 dlg.txtImporte.Text = "2000"
                                                 dlg.btnAceptar.PerformClick()
                                             End Sub))
            frm.btnAgregarPago.PerformClick()
        End Using
        Assert.Equal(CDec(2000), CDec(ofrecido))
        Assert.Equal("El importe no puede ser superior al Anticipo", mensajes.Single())
        ' The advances cover only 3000 of the 12100, so Aceptar stays off.
        Assert.False(frm.btnAceptar.Enabled)
        ' Cash for the rest: 12100 - 3000 = 9100.
        Using New Dialogos(Pagar(1, "9100"))
            frm.btnAgregarPago.PerformClick()
        End Using
        Guardar(frm)
        Dim proceso = ProcesoDeLaOrden(prov)
        ' The two advance payments together credit 11401 with the full 3000.
        Assert.Equal(CDec(3000), CDec(Valor("SELECT SUM(haber) FROM libro_diario WHERE proceso_id = @p0 AND cuenta_id = 11401", proceso)))
        Assert.Equal(SumaAsiento(proceso, "debe"), SumaAsiento(proceso, "haber"))
        ' The advance is used up and the debt is settled.
        Assert.Equal(CDec(0), libro_diario.FillSaldosProvEnFechaCuentas(prov, "11401").First.v_Importe)
        Assert.Empty(libro_diario.FillDeudaProvEnFechaCuentas(prov, ClsMain.FechaHoy, "21101"))
    End Sub
End Class
