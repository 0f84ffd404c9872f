Imports modEntities
Imports Xunit

Public Class FrmRendicionCobranzasContratosTests
    Inherits Base

    <Fact>
    Public Sub RendirUnReciboPendienteLoAsientaYLoDevenga()
        ' The opened cash shift is checked later as the proceso's `caja_operacion_id`, and closed
        ' with `CerrarTurnosAbiertos` before the form closes.
        Dim op = AbrirTurno()
        ' A receipt posted when it was saved (as FrmCobranzas saves it) is not pending.
        Dim asentado = ReciboNuevo(ClienteConFactura(3500))
        Assert.False(asentado.vPendiente)
        Dim cli = ClienteConFactura(3500)
        ' Without posting, the receipt has no journal lines and stays pending, which is what the
        ' rendition picks up.
        Dim r = ReciboNuevo(cli, contabilizar:=False)
        Assert.True(r.vPendiente)
        Assert.Equal(0, CInt(Valor("SELECT COUNT(*) FROM libro_diario WHERE proceso_id = @p0", r.proceso_id)))
        Dim frm = Dialogos.Abrir(New FrmRendicionCobranzasContratos())
        Assert.Equal(2, frm.tabPrincipal.TabPages.Count)
        frm.btnAgregarTodos.PerformClick()
        Dim ids = frm.dgvRecibos.Rows.Cast(Of DataGridViewRow).Select(Function(f) CInt(f.Cells(frm.recibo_id.Index).Value)).ToList()
        Assert.Contains(r.id, ids)
        Assert.DoesNotContain(asentado.id, ids)
        ' Selecting all rows before Quitar removes them all, which leaves the grid empty for the
        ' search by number.
        frm.dgvRecibos.SelectAll()
        frm.btnQuitarRecibo.PerformClick()
        Assert.Equal(0, frm.dgvRecibos.Rows.Count)
        ' Searching a posted receipt by number finds nothing, because only pending ones qualify.
        frm.txtNroRecibo.Text = asentado.nro_recibo
        Using d As New Dialogos(DialogResult.OK)
            frm.btnBuscarRecibo.PerformClick()
            Assert.Equal("No se encontraron registros", d.Mensajes.Single())
        End Using
        frm.txtNroRecibo.Text = r.nro_recibo
        frm.btnBuscarRecibo.PerformClick()
        Assert.Equal(1, frm.dgvRecibos.Rows.Count)
        ' The invoice still owes instalment 2: Ver Detalle Deuda opens the client's instalments.
        Assert.Equal("SI", frm.dgvRecibos.Rows(0).Cells(frm.colTieneCuotasImpagas.Index).Value)
        ' The context menu is shown so that the item's state for the current row can be checked,
        ' then closed before the item is clicked.
        frm.cmsDgvRecibos.Show(frm.dgvRecibos, Point.Empty)
        Assert.True(frm.btnVerDetalleDeuda.Enabled)
        frm.cmsDgvRecibos.Close()
        Dim cuotasAbiertas = 0
        ' The action reads how many instalments the client dialog lists, then cancels it.
        Using New Dialogos(New Action(Of Form)(Sub(f)
                                                   cuotasAbiertas = CType(f, DlgCuotasCliente).dgvCuotas.Rows.Count
                                                   Dialogos.Responder(f, DialogResult.Cancel)
                                               End Sub))
            frm.btnVerDetalleDeuda.PerformClick()
        End Using
        ' Both instalments are still open before the rendition.
        Assert.Equal(2, cuotasAbiertas)
        ' Yes confirms the rendition. The success text is the last message shown.
        Using d As New Dialogos(DialogResult.Yes, DialogResult.OK)
            frm.btnConfirmar.PerformClick()
            Assert.Contains("La rendición se realizó con éxito", d.Mensajes.Last())
        End Using
        Assert.True(AsientoCobranzaBalanceado(r.proceso_id))
        ' The debit total of the posted process equals the receipt total.
        Assert.Equal(r.v_total, CDec(Valor("SELECT SUM(debe) FROM libro_diario WHERE proceso_id = @p0", r.proceso_id)))
        Assert.Equal(0D, DeudaCuota(cli, 1))
        ' The credit is written under the invoice's own comprobante: only instalment 2 is left, with no loose credit.
        Dim dlg = Dialogos.Abrir(New DlgCuotasCliente(cli, True, Nothing, False, True, True, False, False))
        Assert.Equal("2/2", dlg.dgvCuotas.Rows.Cast(Of DataGridViewRow).Single().Cells(dlg.cuota_cuotas.Index).FormattedValue)
        dlg.Close()
        ' So is the base invoice of the README's example.
        Assert.Equal(factura.FillById(1101, Sesion.getConn).vNroComprobanteContable, CStr(Valor("SELECT MIN(comprobante) FROM libro_diario WHERE proceso_id = 1101")))
        Assert.Equal(op.id, CInt(Valor("SELECT caja_operacion_id FROM proceso WHERE id = @p0", r.proceso_id)))
        ' The accrual is linked to the receipt's process through devengamiento_proceso and has the
        ' rendition's type.
        Dim dev = CInt(Valor("SELECT d.id FROM devengamiento d JOIN devengamiento_proceso dp ON dp.devengamiento_id = d.id WHERE dp.proceso_id = @p0 AND d.tipo = 'RENDICION COBRANZAS CONTRATOS'", r.proceso_id))
        Assert.NotEqual(0, dev)
        ' A confirmed rendition empties the receipt grid.
        Assert.Equal(0, frm.dgvRecibos.Rows.Count)

        ' An empty list is not rendered.
        frm.btnConfirmar.PerformClick()
        ' With the grid empty, Confirmar stops at the error provider.
        Assert.Equal("No hay ningún registro para procesar", frm.ErrorProvider1.GetError(frm.dgvRecibos))
        CerrarTurnosAbiertos()
        frm.Close()

        ' The run is found again among the accruals of its type.
        Dim adm = Dialogos.Abrir(New FrmAdmDevengamientos(New List(Of String) From {"RENDICION COBRANZAS CONTRATOS"}))
        ' The range from yesterday to today covers the run just made.
        adm.dtpDesde.Value = Date.Today.AddDays(-1)
        adm.dtpHasta.Value = Date.Today
        ' Cancel answers a dialog that the search raises.
        Using New Dialogos(DialogResult.Cancel)
            adm.btnBuscar.PerformClick()
        End Using
        Assert.Contains(adm.dgvComprobantes.Rows.Cast(Of DataGridViewRow), Function(f) CStr(f.Cells("Comprobante").Value).Contains(r.nro_recibo))
        adm.Close()
    End Sub
End Class
