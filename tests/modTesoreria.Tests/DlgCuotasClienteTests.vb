Imports modEntities
Imports Xunit

Public Class DlgCuotasClienteTests
    Inherits Base

    <Fact>
    Public Sub MuestraLasCuotasAbiertasYDevuelveLasElegidas()
        Dim cli = ClienteConFactura(4200)
        ReciboNuevo(cli)
        Dim dlg = Dialogos.Abrir(New DlgCuotasCliente(cli, True, Nothing, False, True, True, False, False))
        ' The first instalment is paid: only the second is open.
        Assert.Equal(1, dlg.dgvCuotas.Rows.Count)
        Assert.Equal("2/2", dlg.dgvCuotas.Rows(0).Cells(dlg.cuota_cuotas.Index).FormattedValue)
        Assert.Equal(4200D, CDec(dlg.dgvCuotas.Rows(0).Cells(dlg.saldo.Index).Value))
        ' The instalment's original amount, from the invoice's entry.
        Assert.Equal(4200D, CDec(dlg.dgvCuotas.Rows(0).Cells(dlg.colImporteOriginal.Index).Value))

        dlg.dgvCuotas.ClearSelection()
        dlg.btnAceptar.PerformClick()
        Assert.True(dlg.Visible)
        Assert.Null(dlg.Tag)

        dlg.dgvCuotas.Rows(0).Selected = True
        dlg.btnAceptar.PerformClick()
        Assert.Equal(DialogResult.OK, dlg.DialogResult)
        Assert.Equal(2, CType(dlg.Tag, List(Of libro_diario)).Single().cuota)
    End Sub
End Class
