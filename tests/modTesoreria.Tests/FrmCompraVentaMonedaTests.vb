Imports System.Reflection
Imports modEntities
Imports modReportes
Imports Xunit

''' <summary>
''' Each test persists currency purchases through ClsOperacionMoneda and then checks the ledger, the
''' banknotes and FrmCompraVentaMoneda's listing, reprinting and voiding.
''' </summary>
Public Class FrmCompraVentaMonedaTests
    Inherits Base

    ''' <summary>The cash payment method in dollars, where the bought dollars go.</summary>
    Private Sub EfectivoEnDolares()
        ' Returning early when a dollar cash method already exists lets several tests call this
        ' without inserting duplicates.
        If ClsEnumerados.Instancia.Formas_Pago.Exists(Function(f) f.tipo = "EFECTIVO" AndAlso f.moneda_id = 2) Then Return
        Call New forma_pago With {.nombre = "DOLARES EN CAJA", .tipo = "EFECTIVO", .aplicable = "CLIENTE,PROVEEDOR", .orden = 104, .moneda_id = 2, .cuenta_id = 11120}.Insert(Sesion.getConn, Nothing)
        ' The cached payment-method list is cleared, because it is the list read by the Exists
        ' check above and it does not hold the new row.
        ClsEnumerados.Instancia.Formas_Pago = Nothing
    End Sub

    ''' <summary>
    ''' The company buys 100 dollars (quoted 1000) from the entity, paid with 100000 pesos in cash,
    ''' and receives one 100-dollar note: ClsOperacionMoneda.PersistirOperacionMoneda.
    ''' </summary>
    Private Function Comprar(ent As entidad, nro As String, sucursal_id As Integer) As operacion_moneda
        ' The dollar cash method has to exist before the purchase is persisted, since the bought
        ' dollars go to it.
        EfectivoEnDolares()
        ' The pesos paid out of the cash account (its entry in each currency).
        Apertura(11101, 1, 100000)
        Apertura(11101, 2, 100)
        Dim cls As New ClsOperacionMoneda
        ' 100 dollars at a quote of 1000 gives 100 × 1000 = 100000, which is the peso payment on
        ' the line below.
        cls.OperacionMoneda = New operacion_moneda With {.tipo = "COMPRA", .nro_operacion = nro, .fecha = ClsMain.FechaHoy, .moneda_id = 2, .importe = 100,
                                                         .entidad_id = ent.id, .sucursal_id = sucursal_id, .usuario_id = 1, .conciliado = True}
        cls.OperacionMoneda.lstOperacionMonedaLinea.Add(New operacion_moneda_linea With {.importe = 100, .cotizacion = 1000,
                                                        .Pago = New pago With {.forma_pago_id = 1, .importe = 100000}})
        ' The serial includes nro, which carries the entity id, so each purchase gets its own
        ' note. The ingreso check finds the note by this serial.
        cls.lstBillete.Add(New billete With {.nro_serie = "HB" & nro, .denominacion = 100, .moneda_id = 2})
        cls.IniciarTrn()
        cls.PersistirOperacionMoneda()
        cls.gettrn.Commit()
        Return cls.OperacionMoneda
    End Function

    Private Shared Function Suma(proceso_id As Integer, columna As String, moneda_id As Integer) As Decimal
        ' COALESCE makes a currency with no lines sum to 0 instead of NULL. The column name is
        ' concatenated into the SQL, and only the literals "debe" and "haber" are passed.
        Return CDec(Valor("SELECT COALESCE(SUM(" & columna & "), 0) FROM libro_diario WHERE proceso_id = @p0 AND moneda_id = @p1", proceso_id, moneda_id))
    End Function

    <Fact>
    Public Sub CompraDeMonedaConSusPagosBilletesYAsientos()
        Dim ent As New entidad With {.apellido = "CAMBISTA", .nombre = "JUAN"}
        ent.Insert(Sesion.getConn, Nothing)
        Dim om = Comprar(ent, "C-" & ent.id, 1)
        Assert.True(om.proceso_id > 0)
        ' The payment is reached through the operation's single line.
        Dim pago = CInt(Valor("SELECT pago_id FROM operacion_moneda_linea WHERE operacion_moneda_id = @p0", om.id))
        ' The payment must belong to the same proceso as the operation, and must carry the 100000
        ' pesos.
        Assert.Equal(om.proceso_id, CInt(Valor("SELECT proceso_id FROM pago WHERE id = @p0 AND importe = 100000", pago)))
        Assert.Equal("INGRESO", Valor("SELECT bm.tipo FROM billete_movimiento bm JOIN billete b ON b.id = bm.billete_id WHERE bm.proceso_id = @p0 AND b.nro_serie = @p1", om.proceso_id, "HB" & om.nro_operacion))
        ' One balanced entry per currency: the dollars in, the pesos out.
        Assert.Equal(CDec(100000), Suma(om.proceso_id, "debe", 1))
        Assert.Equal(CDec(100000), Suma(om.proceso_id, "haber", 1))
        Assert.Equal(CDec(100), Suma(om.proceso_id, "debe", 2))
        Assert.Equal(CDec(100), Suma(om.proceso_id, "haber", 2))
        ' The 100000 pesos leave the cash account as a credit in currency 1.
        Assert.Equal(CDec(100000), CDec(Valor("SELECT haber FROM libro_diario WHERE proceso_id = @p0 AND moneda_id = 1 AND cuenta_id = 11101", om.proceso_id)))
    End Sub

    <Fact>
    Public Sub ListarReimprimirYAnularUnaOperacion()
        Dim ent As New entidad With {.apellido = "CAMBISTA", .nombre = "ANA"}
        ent.Insert(Sesion.getConn, Nothing)
        Dim om = Comprar(ent, "C-" & ent.id, 1)
        ' The second purchase is made in branch 2, which the voiding check at the end relies on.
        Dim otra = Comprar(ent, "N-" & ent.id, 2)
        ' Marking the first operation unreconciled is what selects the standard receipt report
        ' when reprinting.
        om.conciliado = False
        om.Update(Sesion.getConn, Nothing)
        Dim frm = Dialogos.Abrir(New FrmCompraVentaMoneda(Sesion, ent))
        ' Both purchases of the entity are listed, whatever their branch or reconciled flag.
        Assert.Equal(2, frm.dgvOperaciones.Rows.Count)
        Assert.Contains("C-" & ent.id, frm.dgvOperaciones.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(frm.colNumero.Index).FormattedValue)))
        ' OnLinkClicked is protected, so it is invoked by reflection to click the link. The sale
        ' filter then lists nothing, since both operations are purchases.
        GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm.lklVenta, New Object() {New LinkLabelLinkClickedEventArgs(frm.lklVenta.Links(0))})
        Assert.Equal(0, frm.dgvOperaciones.Rows.Count)
        GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm.lklCompra, New Object() {New LinkLabelLinkClickedEventArgs(frm.lklCompra.Links(0))})
        Dim fila = frm.dgvOperaciones.Rows.Cast(Of DataGridViewRow).First(Function(r) CType(r.DataBoundItem, operacion_moneda).id = om.id)
        frm.dgvOperaciones.CurrentCell = fila.Cells(0)
        ' The selected operation shows its one line.
        Assert.Equal(1, frm.dgvLineas.Rows.Count)

        ' The receipt (not reconciled: the standard report) and the banknotes receipt.
        frm.btnReimprimirComprobante.PerformClick()
        ' Last() takes the report opened most recently, the one the button just opened.
        Dim rep = Application.OpenForms.OfType(Of FrmConsultaReports).Last()
        Assert.IsType(Of rptOperacionMoneda)(rep.ReportViewer1.Report)
        Assert.Contains("CAMBISTA ANA", rep.ReportViewer1.txtEncabezado.Text)
        rep.Close()
        frm.btnReimprimirBilletes.PerformClick()
        rep = Application.OpenForms.OfType(Of FrmConsultaReports).Last()
        Assert.IsType(Of rptReciboBilletes)(rep.ReportViewer1.Report)
        ' One row, for the single 100-dollar note.
        Assert.Equal(1, rep.ReportViewer1.dgvDatos.Rows.Count)
        rep.Close()

        ' Without the right, the authorisation is cancelled: nothing is voided.
        Using New Dialogos(DialogResult.Cancel)
            frm.btnAnular.PerformClick()
        End Using
        ' A proceso_anulado_id of 0 means the operation has not been voided.
        Assert.Equal(0, CInt(Valor("SELECT proceso_anulado_id FROM operacion_moneda WHERE id = @p0", om.id)))
        ' User 1 is given the permission that voiding requires.
        Valor("INSERT INTO usuario_autorizado (usuario_id, permiso) VALUES (1, 'ANULAR OPERACION MONEDA EXTRANJERA')")
        ' Yes confirms the voiding and OK closes the success message, which must be the last
        ' message shown.
        Using d As New Dialogos(DialogResult.Yes, DialogResult.OK)
            frm.btnAnular.PerformClick()
            Assert.Equal("Los datos se guardaron con éxito.", d.Mensajes.Last())
        End Using
        Dim anulado = CInt(Valor("SELECT proceso_anulado_id FROM operacion_moneda WHERE id = @p0", om.id))
        Assert.True(anulado > 0)
        ' The voiding entry reverses the original one, account by account.
        Assert.Equal(0, CInt(Valor("SELECT COUNT(*) FROM (SELECT cuenta_id, moneda_id, SUM(debe - haber) s FROM libro_diario WHERE proceso_id IN (@p0, @p1) GROUP BY cuenta_id, moneda_id HAVING s <> 0) x", om.proceso_id, anulado)))

        ' An operation of another branch is voided only there.
        fila = frm.dgvOperaciones.Rows.Cast(Of DataGridViewRow).First(Function(r) CType(r.DataBoundItem, operacion_moneda).id = otra.id)
        frm.dgvOperaciones.CurrentCell = fila.Cells(0)
        ' Single makes sure the branch warning is the only message shown, so no confirmation was
        ' asked.
        Using d As New Dialogos(DialogResult.OK)
            frm.btnAnular.PerformClick()
            Assert.StartsWith("La operación fue realizada en SUCURSAL NORTE", d.Mensajes.Single())
        End Using
        Assert.Equal(0, CInt(Valor("SELECT proceso_anulado_id FROM operacion_moneda WHERE id = @p0", otra.id)))

        ' F12: the entries of the operation and of its voiding.
        frm.dgvOperaciones.CurrentCell = frm.dgvOperaciones.Rows.Cast(Of DataGridViewRow).First(Function(r) CType(r.DataBoundItem, operacion_moneda).id = om.id).Cells(0)
        ' OnKeyDown is protected, so F12 is sent to the grid through reflection.
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm.dgvOperaciones, New Object() {New KeyEventArgs(Keys.F12)})
        rep = Application.OpenForms.OfType(Of FrmConsultaReports).Last()
        ' The header lists the operation's proceso and then its voiding proceso.
        Assert.Contains("Procesos: " & om.proceso_id & ", " & anulado, rep.ReportViewer1.txtEncabezado.Text)
        rep.Close()
        frm.Close()
    End Sub
End Class
