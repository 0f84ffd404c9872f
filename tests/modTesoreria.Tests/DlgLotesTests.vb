Imports modEntities
Imports Xunit

''' <summary>
''' Tests closing a posnet card lot in modTarjeta's DlgLotes.
''' </summary>
Public Class DlgLotesTests
    Inherits Base

    <Fact>
    Public Sub CerrarUnLoteDePosnetAbierto()
        Dim p As New posnet With {.descripcion = "POSNET " & Guid.NewGuid.ToString("N").Substring(0, 6), .sucursal_id = 1}
        p.Insert(Sesion.getConn, Nothing)
        ' Set to Nothing after the new posnet is inserted, in the same way DlgLotesFiscalesTests
        ' does with lst_Fiscal.
        ClsEnumerados.Instancia.lst_PosnetSucursal = Nothing
        ' Two open lots, 11 and 12, both on the new posnet.
        Dim l1 As New lote With {.posnet_id = p.id, .nro_lote = 11}
        l1.Insert(Sesion.getConn, Nothing)
        Dim l2 As New lote With {.posnet_id = p.id, .nro_lote = 12}
        l2.Insert(Sesion.getConn, Nothing)

        Dim dlg = Dialogos.Abrir(New modTarjeta.DlgLotes("A", p, True, False))
        Assert.Equal(2, dlg.dgvLotes.Rows.Count)
        ' Row 1 is made current, and the asserts below show it is lot 12 that gets closed.
        dlg.dgvLotes.CurrentCell = dlg.dgvLotes.Rows(1).Cells(0)
        Using New Dialogos(DialogResult.Yes)
            dlg.btnCerrarLote.PerformClick()
        End Using
        ' The close stores a date after 1900 and user 1.
        Assert.True(CDate(Valor("SELECT fecha_cierre FROM lote WHERE id = @p0 AND usuario_id = 1", l2.id)).Year > 1900)
        ' Lot 11 keeps its 1/1/1900 default, so it is still open.
        Assert.Equal(#1/1/1900#, CDate(Valor("SELECT fecha_cierre FROM lote WHERE id = @p0", l1.id)))
        ' Only the open lot is left in the list of open ones, and it cannot be closed twice.
        Assert.Equal(1, dlg.dgvLotes.Rows.Count)
        dlg.cbxEstado.SelectedValue = "C"
        ' Buscar is private, so it is called through reflection to list the closed lots.
        dlg.GetType().GetMethod("Buscar", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dlg, Nothing)
        dlg.dgvLotes.CurrentCell = dlg.dgvLotes.Rows(0).Cells(0)
        ' A closed lot's row leaves btnCerrarLote disabled.
        Assert.False(dlg.btnCerrarLote.Enabled)
        dlg.Close()
        ' The open lot would hold up the closing of the branch's shifts.
        Valor("UPDATE lote SET fecha_cierre = NOW() WHERE id = @p0", l1.id)
    End Sub
End Class
