Imports modEntities
Imports Xunit

''' <summary>
''' Tests of the expense screens: DlgGastos with its supplier search, FrmGastos entering and
''' checking an expense, ClsGastos paying one at once, and DlgGasto picking one.
''' </summary>
Public Class DlgGastosTests
    Inherits Base

    Private Function Proveedor() As proveedor
        ' The surname carries eight random hex characters in upper case, so each supplier is new
        ' and its name matches only one row.
        Dim ent As New entidad With {.apellido = "SERVICIOS " & Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper}
        ent.Insert(Sesion.getConn, Nothing)
        Dim prov As New proveedor With {.entidad_id = ent.id, .razon_social = ent.apellido & " S.R.L.", .condimpgan = "SI"}
        prov.Insert(Sesion.getConn, Nothing)
        Return prov
    End Function

    ''' <summary>Enters an expense in FrmGastos: 1000 of GASTOS DE CHEQUERA and 210 of IVA 21.</summary>
    Private Shared Function CargarGasto(comprobante As String) As Action(Of Form)
        ' Fills the modal FrmGastos that the caller's click opens. A line of 1000 goes in first,
        ' then, with chkImpuesto checked, the IVA line of 210. The total is checked as 1000 + 210
        ' = 1210 before Aceptar saves.
        Return Sub(f)
                   Dim fg = CType(f, FrmGastos)
                   fg.cbxTipo.SelectedItem = "A"
                   fg.txtComprobante.Text = comprobante
                   fg.txtDescripcion.Text = "TALONARIOS"
                   fg.cbxConcepto.SelectedIndex = fg.cbxConcepto.FindStringExact("GASTOS DE CHEQUERA")
                   fg.txtImporte.Text = "1000"
                   fg.btnAgregar.PerformClick()
                   fg.chkImpuesto.Checked = True
                   fg.cbxConcepto.SelectedIndex = fg.cbxConcepto.FindStringExact("IVA 21")
                   fg.txtImporte.Text = "210"
                   fg.btnAgregar.PerformClick()
                   Assert.Equal("Total $: " & CDec(1210).ToString("N2"), fg.lblTotal.Text)
                   fg.btnAceptar.PerformClick()
               End Sub
    End Function

    Private Shared Function Asiento(gasto_id As Integer, columna As String) As Decimal
        ' The column name is pasted into the SQL, so callers pass only "debe" or "haber". The sum
        ' covers every entry line of the expense's process, and COALESCE gives 0 when there are
        ' none.
        Return CDec(Valor("SELECT COALESCE(SUM(ld." & columna & "), 0) FROM libro_diario ld JOIN gasto g ON g.proceso_id = ld.proceso_id WHERE g.id = @p0", gasto_id))
    End Function

    <Fact>
    Public Sub ElegirProveedorCargarPruebaYAnularGastos()
        Dim prov = Proveedor()
        ' The form is opened before any Dialogos, so each Dialogos below treats it as already open
        ' and answers only what opens later.
        Dim frm = Dialogos.Abrir(New DlgGastos)
        Using d As New Dialogos(DialogResult.OK)
            frm.btnNuevoGasto.PerformClick()
            ' With no supplier chosen, Nuevo only shows a message, which is answered with OK.
            Assert.Equal("Debe Seleccionar un Proveedor", d.Mensajes.Single())
        End Using
        ' ElegirFila picks the supplier's row by its razón social and clicks Aceptar in the search
        ' dialog.
        Using New Dialogos(ElegirFila(prov.razon_social))
            frm.btnBuscarProveedor.PerformClick()
        End Using
        Assert.Equal(prov.razon_social, frm.lblRazonSocial.Text)
        Assert.Equal(prov.id.ToString, frm.txtProveedor.Text)

        Using New Dialogos(CargarGasto("0001-00000501"))
            frm.btnNuevoGasto.PerformClick()
        End Using
        ' CInt of a missing row fails, so this query also checks that the expense was saved as
        ' type A, reconciled and not voided.
        Dim id = CInt(Valor("SELECT id FROM gasto WHERE proveedor_id = @p0 AND comprobante = '0001-00000501' AND tipo = 'A' AND conciliado = 1 AND anulado = 0", prov.id))
        ' Both lines of the expense are in branch 1, and each points to an entry line.
        Assert.Equal(2, CInt(Valor("SELECT COUNT(*) FROM gasto_linea WHERE gasto_id = @p0 AND sucursal_id = 1 AND libro_diario_id > 0", id)))
        ' The expense's entry: the expense and VAT debited, the supplier's payable credited.
        Assert.Equal(CDec(1210), Asiento(id, "debe"))
        Assert.Equal(CDec(1210), Asiento(id, "haber"))
        ' A single credit line on account 21101 carries the whole 1210.
        Assert.Equal(CDec(1210), CDec(Valor("SELECT ld.haber FROM libro_diario ld JOIN gasto g ON g.proceso_id = ld.proceso_id WHERE g.id = @p0 AND ld.cuenta_id = 21101", id)))
        Assert.Equal(1, frm.dgvGasto.Rows.Count)

        Using New Dialogos(CargarGasto("0001-00000502"))
            frm.NuevoGastoPRUEBAToolStripMenuItem.PerformClick()
        End Using
        ' The test expense, entered from the PRUEBA menu item, is saved with conciliado = 0.
        Dim prueba = CInt(Valor("SELECT id FROM gasto WHERE proveedor_id = @p0 AND comprobante = '0001-00000502' AND conciliado = 0", prov.id))
        ' Counts the unreconciled entry lines of an expense whose gasto_id is 0.
        Dim noConciliadas = "SELECT COUNT(*) FROM libro_diario ld JOIN gasto g ON g.proceso_id = ld.proceso_id WHERE g.id = @p0 AND ld.conciliado = 0 AND g.gasto_id = 0"
        Assert.Equal(3, CInt(Valor(noConciliadas, prueba)))

        ' Listing again finds both; voiding the last leaves its entry as it was, and drops it from the list.
        frm.btnListar.PerformClick()
        Assert.Equal(2, frm.dgvGasto.Rows.Count)
        ' The current row decides which expense is voided; row 1 is the second one listed.
        frm.dgvGasto.CurrentCell = frm.dgvGasto.Rows(1).Cells(1)
        Dim anulado = CType(frm.dgvGasto.Rows(1).DataBoundItem, gasto).id
        ' Yes answers the confirmation, and OK answers the notice after it.
        Using New Dialogos(DialogResult.Yes, DialogResult.OK)
            frm.btnAnularGasto.PerformClick()
        End Using
        ' A voided expense reads -1 in anulado.
        Assert.Equal(-1, CInt(Valor("SELECT anulado FROM gasto WHERE id = @p0", anulado)))
        Assert.Equal(CDec(1210), Asiento(anulado, "debe"))
        Assert.Equal(CDec(1210), Asiento(anulado, "haber"))
        Assert.Equal(1, frm.dgvGasto.Rows.Count)
        ' The test expense still has its three unreconciled entry lines after the void.
        Assert.Equal(3, CInt(Valor(noConciliadas, prueba)))
        frm.Close()
    End Sub

    <Fact>
    Public Sub GastoSinComprobanteNoSeGuarda()
        Dim prov = Proveedor()
        Dim frm = Dialogos.Abrir(New FrmGastos(prov, True))
        frm.cbxConcepto.SelectedIndex = 0
        ' The first Agregar, made without an amount, only sets the error on txtImporte.
        frm.btnAgregar.PerformClick()
        Assert.Equal("Ingrese el importe", frm.ErrorProvider1.GetError(frm.txtImporte))
        frm.txtImporte.Text = "500"
        frm.btnAgregar.PerformClick()
        ' The 500 line is added, but Aceptar without a comprobante sets that error and nothing
        ' reaches the gasto table.
        frm.btnAceptar.PerformClick()
        Assert.Equal("Ingrese el comprobante", frm.ErrorProvider1.GetError(frm.txtComprobante))
        Assert.Null(Valor("SELECT id FROM gasto WHERE proveedor_id = @p0", prov.id))
        frm.Close()
    End Sub

    <Fact>
    Public Sub GastoPagadoEnElActoEnDolares()
        ' An expense of 10 dollars (10000 pesos at 1000) paid at once with the dollar cash form pays 10 dollars.
        Dim prov = Proveedor()
        ' The expense is built in ClsGastos without a form: one line of 10 in moneda 2, which the
        ' comment above gives as dollars.
        Dim cls As New ClsGastos With {.Proveedor = prov}
        With cls.Gasto
            .proveedor_id = prov.id : .Proveedor = prov : .conciliado = True : .EstadoFila = "N"c
            .tipo = "A" : .comprobante = "0003-00000001" : .descripcion = "FLETE" : .fecha = ClsMain.FechaHoy : .vencimiento = ClsMain.FechaHoy
            .lst_GastoLinea.Add(New gasto_linea With {.cantidad = 1, .importe = 10, .moneda_id = 2, .Moneda = New moneda(2), .sucursal_id = 1, .gasto_tipo_id = 2, .EstadoFila = "N"c})
        End With
        ' IniciarTrn comes first, so that gettrn has a transaction to commit once PersistirGasto
        ' is done.
        cls.IniciarTrn()
        cls.PersistirGasto(forma_pago.FillById(2, ClsMain.Conexion()))
        cls.gettrn.Commit()
        ' The payment made with forma_pago 2 holds 10, the amount in dollars, not the 10000 pesos.
        Assert.Equal(CDec(10), CDec(Valor("SELECT pp.importe FROM pago_prov pp JOIN orden_pago op ON op.id = pp.orden_pago_id WHERE op.proveedor_id = @p0 AND pp.forma_pago_id = 2", prov.id)))
    End Sub

    <Fact>
    Public Sub ElegirUnGastoDelProveedorPorTexto()
        Dim prov = Proveedor()
        Using New Dialogos(CargarGasto("0002-00000001"))
            ' ShowDialog blocks, and the Dialogos timer ticks in its message loop, so the Action
            ' fills and saves the form while the call waits.
            Call New FrmGastos(prov, True).ShowDialog()
        End Using
        ' A second expense, of type B, is inserted straight into the table, so the dialog lists
        ' two.
        Call New gasto With {.proveedor_id = prov.id, .tipo = "B", .comprobante = "0002-00000002", .descripcion = "LIMPIEZA", .fecha = ClsMain.FechaHoy}.Insert(Sesion.getConn, Nothing)
        Dim dlg = Dialogos.Abrir(New DlgGasto(Sesion, prov))
        Assert.Equal(2, dlg.dgvGastos.Rows.Count)
        ' The last row is made current before the search narrows the list.
        IrAUltimaFila(dlg.dgvGastos)
        dlg.txtDescripcion.Text = "chequera"
        ' "zzz" matches nothing and empties the grid; typing "chequera" again brings one row back.
        dlg.txtDescripcion.Text = "zzz"
        Assert.Equal(0, dlg.dgvGastos.Rows.Count)
        dlg.txtDescripcion.Text = "chequera"
        Assert.Equal(1, dlg.dgvGastos.Rows.Count)
        ' That row's description is TALONARIOS, so "chequera" matched its concept, GASTOS DE
        ' CHEQUERA, in a different case.
        Assert.Equal("TALONARIOS", dlg.dgvGastos.Rows(0).Cells(dlg.colGasDescripcion.Index).FormattedValue)
        dlg.btnAceptar.PerformClick()
        ' Aceptar returns the one row left, expense 0002-00000001, in Tag.
        Assert.Equal("0002-00000001", CType(dlg.Tag, gasto).comprobante)
    End Sub
End Class
