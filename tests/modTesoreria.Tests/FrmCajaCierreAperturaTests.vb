Imports modEntities
Imports Xunit

Public Class FrmCajaCierreAperturaTests
    Inherits Base

    <Fact>
    Public Sub AbrirUnaCajaCerradaLaHaceElTurnoDeLaSesion()
        ' Starting with no shift open lets the session's CajaOperacion, read after the menu click,
        ' only come from this opening.
        CerrarTurnosAbiertos()
        Dim c = NuevaCaja()
        Dim frm = Dialogos.Abrir(New FrmCajaCierreApertura(Sesion.Usuario, Sesion))
        ' Rows are matched by the bound caja id, not by position, since other registers are listed
        ' too; First fails the test if the new register is missing.
        Dim fila = frm.dgvCaja.Rows.Cast(Of DataGridViewRow).First(Function(r) CType(r.DataBoundItem, caja).id = c.id)
        Assert.Equal(c.nombre, fila.Cells(1).FormattedValue)
        ' Making a cell of the row current is what selects the register the open-register menu
        ' item acts on.
        frm.dgvCaja.CurrentCell = fila.Cells(0)
        frm.AbrirCajaToolStripMenuItem.PerformClick()
        Dim op = Sesion.CajaOperacion
        Assert.Equal(c.id, op.caja_id)
        ' The shift number is the register id, a dash and an eight-digit sequence, so a brand-new
        ' register's first shift ends in 00000001; the cierre bound checks the shift is still
        ' open, as an open shift keeps 1/1/1900 there.
        Assert.Equal(c.id & "-00000001", CStr(Valor("SELECT nro_caja_operacion FROM caja_operacion WHERE id = @p0 AND usuario_id = 1 AND cierre <= '1900-01-01'", op.id)))
        frm.Close()

        ' An open register is not offered again; once closed, its next shift takes the next number.
        frm = Dialogos.Abrir(New FrmCajaCierreApertura(Sesion.Usuario, Sesion))
        Assert.DoesNotContain(frm.dgvCaja.Rows.Cast(Of DataGridViewRow), Function(r) CType(r.DataBoundItem, caja).id = c.id)
        frm.Close()
        CerrarTurnosAbiertos()
        frm = Dialogos.Abrir(New FrmCajaCierreApertura(Sesion.Usuario, Sesion))
        frm.dgvCaja.CurrentCell = frm.dgvCaja.Rows.Cast(Of DataGridViewRow).First(Function(r) CType(r.DataBoundItem, caja).id = c.id).Cells(0)
        frm.AbrirCajaToolStripMenuItem.PerformClick()
        ' Reopening the same register after closing gives sequence 2, so the counter runs per
        ' register.
        Assert.Equal(c.id & "-00000002", Sesion.CajaOperacion.nro_caja_operacion)
        frm.Close()
        CerrarTurnosAbiertos()
    End Sub
End Class
