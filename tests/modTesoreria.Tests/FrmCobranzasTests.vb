Imports modEntities
Imports Xunit

Public Class FrmCobranzasTests
    Inherits Base

    Private Function Abrir(cli As cliente, Optional conciliado As Boolean = True) As FrmCobranzas
        ' Without an open register the branch's collection points of sale are offered.
        CerrarTurnosAbiertos()
        Return Dialogos.Abrir(New FrmCobranzas(cli, conciliado, Sesion, Nothing, False, True, False))
    End Function

    ''' <summary>Picks the instalment of that number in DlgCuotasCliente and accepts.</summary>
    Private Shared Function ElegirCuota(cuota As Integer) As Action(Of Form)
        Return Sub(f)
                   Dim dlg = CType(f, DlgCuotasCliente)
                   Dim fila = dlg.dgvCuotas.Rows.Cast(Of DataGridViewRow).First(Function(r) CType(r.DataBoundItem, libro_diario).cuota = cuota)
                   dlg.dgvCuotas.CurrentCell = fila.Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
                   dlg.btnAceptar.PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub NuevoReciboConCuotaYAnticipoAsientaBalanceado()
        Dim cli = ClienteConFactura(6000, credito:=8000)
        Dim frm = Abrir(cli)
        Assert.Equal("0001", frm.cbxPtoVta.Text)
        Using New Dialogos(ElegirCuota(1))
            frm.btnCuotas.PerformClick()
        End Using
        Assert.Equal(1, frm.dgvReciboLinea.Rows.Count)
        Assert.False(frm.btnAceptar.Enabled)
        frm.btnBuscarAnticipos.PerformClick()
        Assert.Equal(1, frm.dgvPago.Rows.Count)
        Assert.True(frm.btnAceptar.Enabled)
        frm.txtObservaciones.Text = "PAGO CUOTA 1"
        frm.btnAceptar.PerformClick()
        Assert.Equal(DialogResult.OK, frm.DialogResult)

        Dim id = CInt(Valor("SELECT id FROM recibo WHERE cliente_id = @p0 AND conciliado = 1 AND observaciones = 'PAGO CUOTA 1' AND pto_vta_id = 1101", cli.id))
        Dim proc = CInt(Valor("SELECT proceso_id FROM recibo WHERE id = @p0", id))
        Assert.Equal(6000D, CDec(Valor("SELECT SUM(importe) FROM recibo_linea WHERE recibo_id = @p0", id)))
        Assert.Equal(6000D, CDec(Valor("SELECT SUM(importe) FROM pago WHERE recibo_id = @p0 AND forma_pago_id = 25", id)))
        Assert.True(AsientoCobranzaBalanceado(proc))
        Assert.Equal(0D, DeudaCuota(cli, 1))
        Assert.Equal(6000D, DeudaCuota(cli, 2))
        ' 2000 of the advance is left
        Assert.Equal(-2000D, CDec(Valor("SELECT SUM(debe - haber) FROM libro_diario WHERE entidad_id = @p0 AND cuenta_id = 21211", cli.id)))
        For Each f In Application.OpenForms.OfType(Of modReportes.FrmConsultaReports).ToList
            f.Close()
        Next
    End Sub

    <Fact>
    Public Sub UnReciboSinPagosNoSeAcepta()
        Dim cli = ClienteConFactura(3000, conciliado:=False)
        Dim frm = Abrir(cli, conciliado:=False)
        Assert.Equal("0002", frm.cbxPtoVta.Text)
        Using New Dialogos(ElegirCuota(2))
            frm.btnCuotas.PerformClick()
        End Using
        Assert.Contains("3.000", frm.lblDiferencia.Text.Replace(",", "."))
        Assert.False(frm.btnAceptar.Enabled)
        Using New Dialogos(DialogResult.OK)
            frm.btnBuscarAnticipos.PerformClick()
        End Using
        Assert.Equal(0, frm.dgvPago.Rows.Count)
        frm.dgvReciboLinea.CurrentCell = frm.dgvReciboLinea.Rows(0).Cells(1)
        frm.btnQuitarLinea.PerformClick()
        Assert.Equal(0, frm.dgvReciboLinea.Rows.Count)
        frm.btnCancelar.PerformClick()
        Assert.Null(Valor("SELECT id FROM recibo WHERE cliente_id = @p0", cli.id))
    End Sub

    <Fact>
    Public Sub ElSaldoSigueAlParametroSaldoCtaCteEnRecibo()
        Dim cli = ClienteConFactura(1000)
        Valor("INSERT INTO libro_diario (cuenta_id, debe, entidad_id, moneda_id, conciliado) VALUES (11411, 500, @p0, 1, 1), (11411, 300, @p0, 1, 0)", cli.id)
        parametro.GetValor("SALDO CTA CTE EN RECIBO")
        ' Empty: no balance; 0: the whole balance; 1: the balance of the receipt's colour.
        For Each caso In {({"", ""}), ({"0", "800"}), ({"1", "500"})}
            Valor("UPDATE parametro SET valor = @p0 WHERE nombre = 'SALDO CTA CTE EN RECIBO'", caso(0))
            Dim frm = Abrir(cli)
            Assert.Equal(caso(1) <> "", frm.lblSaldo.Visible)
            Assert.Contains(caso(1), frm.lblSaldo.Text)
            frm.btnCancelar.PerformClick()
        Next
        Valor("UPDATE parametro SET valor = '' WHERE nombre = 'SALDO CTA CTE EN RECIBO'")
    End Sub
End Class
