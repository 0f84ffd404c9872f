Imports modEntities
Imports Xunit

Public Class DlgCuotasClienteTests
    Inherits Base

    <Fact>
    Public Sub MuestraLasCuotasAbiertasYDevuelveLasElegidas()
        Dim cli = ClienteConFactura(4200)
        ' A current-account row due before the invoice; a receipt pays 200 of it: what is left keeps the row's date.
        Valor("INSERT INTO proceso (comprobante, fechahora, fecha_operacion) VALUES ('SALDO ANTERIOR', '2026-01-05', '2026-01-05')")
        ' A debit of 1000 due 2026-01-10 but dated 2026-01-05; @p0 is the client's id.
        Valor("INSERT INTO libro_diario (cuenta_id, debe, proceso_id, entidad_id, moneda_id, conciliado, sucursal_id, vencimiento, comprobante, cuota, cuotas, fechahora) " &
              "VALUES (11411, 1000, LAST_INSERT_ID(), @p0, 1, 1, 1, '2026-01-10', 'SALDO ANTERIOR', 1, 1, '2026-01-05')", cli.id)
        ' The receipt of 200 leaves 1000 - 200 = 800 of that row, as asserted below.
        ReciboNuevo(cli, importe:=200)
        Dim dlg = Dialogos.Abrir(New DlgCuotasCliente(cli, True, Nothing, False, True, True, False, False))
        ' Three rows: the earlier balance and, as rows 1 and 2 show, the invoice's instalments.
        Assert.Equal(3, dlg.dgvCuotas.Rows.Count)
        Assert.Equal(800D, CDec(dlg.dgvCuotas.Rows(0).Cells(dlg.saldo.Index).Value))
        ' The date shown is the entry's fechahora (5 January), not its due date (10 January).
        Assert.Equal(#1/5/2026#, CDate(dlg.dgvCuotas.Rows(0).Cells(dlg.colFechaOrig.Index).Value))
        Assert.Equal("1/2", dlg.dgvCuotas.Rows(1).Cells(dlg.cuota_cuotas.Index).FormattedValue)
        ' The instalment's original amount, from the invoice's entry.
        Assert.Equal(4200D, CDec(dlg.dgvCuotas.Rows(1).Cells(dlg.colImporteOriginal.Index).Value))

        ' F3 shows the finder over the instalments, and typing finds a row.
        GetType(Form).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dlg, {New KeyEventArgs(Keys.F3)})
        ' OnKeyDown is protected, so the test calls it through reflection to press F3.
        Assert.True(dlg.GridFinder1.Visible)
        Buscar(Of TextBox)(dlg.GridFinder1).Text = "2027"
        ' Typing "2027" moves the current row to row 2, the second instalment.
        Assert.Equal(2, dlg.dgvCuotas.CurrentRow.Index)

        dlg.dgvCuotas.ClearSelection()
        ' With no row selected, Aceptar neither closes the dialog nor sets Tag.
        dlg.btnAceptar.PerformClick()
        Assert.True(dlg.Visible)
        Assert.Null(dlg.Tag)

        dlg.dgvCuotas.Rows(2).Selected = True
        dlg.btnAceptar.PerformClick()
        Assert.Equal(DialogResult.OK, dlg.DialogResult)
        ' Only row 2 is selected, so Tag holds one entry, the one for instalment 2.
        Assert.Equal(2, CType(dlg.Tag, List(Of libro_diario)).Single().cuota)
    End Sub
End Class
