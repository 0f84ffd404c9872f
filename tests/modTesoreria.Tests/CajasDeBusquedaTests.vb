Imports Xunit

Public Class CajasDeBusquedaTests
    Inherits Base

    ''' <summary>The search boxes of the tool strips keep their designer width and cover no other item (under Mono they were 1 px).</summary>
    <Fact>
    Public Sub LasCajasDeBusquedaTienenSuAnchoYNoTapanOtroBoton()
        Dim tg = Dialogos.Abrir(New FrmTiposGasto(Sesion)), ti = Dialogos.Abrir(New FrmTiposIngreso(Sesion)), ma = Dialogos.Abrir(New FrmMaterial(Sesion))
        Dim im = Dialogos.Abrir(New FrmImpuesto(Sesion)), cd = Dialogos.Abrir(New frmCredDeb(Sesion)), re = Dialogos.Abrir(New FrmRetencion)
        Dim ba = Dialogos.Abrir(New FrmBanco(Sesion)), fi = Dialogos.Abrir(New FrmFiscal(Sesion))
        Dim bi = Dialogos.Abrir(New DlgBilletes(Sesion, 0, modEntities.moneda.FillById(2, Sesion.getConn), Nothing)), pv = Dialogos.Abrir(New DlgPagoVale(Sesion))
        ' Their searches take what is typed and filter the list, down to no row.
        For Each caja In {ba.txtNombreBus, fi.txtNombreBus, bi.txtNSerie, pv.txtBuscar}
            caja.Text = "zzz"
        Next
        ba.ToolStripButton1.PerformClick()
        fi.btnBuscar.PerformClick()
        Assert.All({ba.dgvBanco, fi.dgvFiscal, bi.dgvBilletes, pv.dgvVales}, Sub(g) Assert.Equal(0, g.Rows.Count))
        For Each caja In {tg.txtGastoTipoBusq, ti.txtGastoTipoBusq, ma.txtbuscar, im.txtNombreBus, cd.txtBuscar, re.txtNombreBus,
                          ba.txtNombreBus, fi.txtNombreBus, bi.txtNSerie, pv.txtBuscar}
            Assert.True(caja.Width >= 100, caja.Owner.FindForm().Name & " " & caja.Width)
            Assert.DoesNotContain(caja.Owner.Items.Cast(Of ToolStripItem), Function(i) i IsNot caja AndAlso i.Visible AndAlso i.Bounds.IntersectsWith(caja.Bounds))
            caja.Owner.FindForm().Close()
        Next
    End Sub
End Class
