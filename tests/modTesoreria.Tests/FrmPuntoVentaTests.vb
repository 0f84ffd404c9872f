Imports modEntities
Imports Xunit

Public Class FrmPuntoVentaTests
    Inherits Base

    Private Function Seleccionar(frm As FrmPuntoVenta, descripcion As String) As Boolean
        ' Looks the row up by the description of its bound pto_vta. If there is no such row it
        ' returns False, which the delete check relies on.
        Dim fila = frm.dgvPto_Vta.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) CType(r.DataBoundItem, pto_vta).descripcion = descripcion)
        If fila Is Nothing Then Return False
        ' Setting the current cell on column 1 makes that row the one the edit and delete actions
        ' work on.
        frm.dgvPto_Vta.CurrentCell = fila.Cells(1)
        Return True
    End Function

    <Fact>
    Public Sub NuevoModificarYEliminarUnPuntoDeVenta()
        ' The random suffix makes the description unique, so the lookup by description matches one
        ' row only.
        Dim desc = "PTO " & Guid.NewGuid.ToString("N").Substring(0, 6)
        Dim frm = Dialogos.Abrir(New FrmPuntoVenta(Sesion))
        frm.btnNuevo.PerformClick()
        frm.tbxNumero.Text = "41"
        frm.tbxDescripcion.Text = desc
        frm.txtOrden.Text = "3"
        frm.chkConciliado.Checked = True
        frm.chkObservaciones.Checked = True
        ' The first comprobante item is checked, and it is stored as the FACTURA adicional
        ' asserted below.
        frm.chklComprobantes.SetItemChecked(0, True)
        Using d As New Dialogos(DialogResult.OK)
            frm.btnGuardar.PerformClick()
            Assert.Contains("guardado correctamente", d.Mensajes.Single())
        End Using
        Dim id = CInt(Valor("SELECT id FROM pto_vta WHERE descripcion = @p0 AND nro = 41 AND orden = 3 AND conciliado = 1 AND sucursal_id = 1", desc))
        Dim p = pto_vta.FillById(id, Sesion.getConn)
        ' DNI_DEFECTO is stored even though the test never types it.
        Assert.Equal("111111111", CStr(p.getAdicional("DNI_DEFECTO")))
        Assert.Equal("1", CStr(p.getAdicional("OBSERVACIONES")))
        Assert.True(p.hasAdicional("COMPROBANTE", "FACTURA"))

        Assert.True(Seleccionar(frm, desc))
        frm.btnEditar.PerformClick()
        frm.chkBaja.Checked = True
        Using New Dialogos(DialogResult.OK)
            frm.btnGuardar.PerformClick()
        End Using
        ' `baja` holds a date; a year after 1900 means it was set when the box was checked.
        Assert.True(CDate(Valor("SELECT baja FROM pto_vta WHERE id = @p0", id)).Year > 1900)

        Assert.True(Seleccionar(frm, desc))
        ' Yes answers the delete confirmation and OK the notice that follows.
        Using New Dialogos(DialogResult.Yes, DialogResult.OK)
            frm.EliminarToolStripMenuItem.PerformClick()
        End Using
        Assert.Null(Valor("SELECT id FROM pto_vta WHERE id = @p0", id))
        Assert.False(Seleccionar(frm, desc))
        frm.Close()
    End Sub

    <Fact>
    Public Sub SinDescripcionNoSeGuarda()
        ' The count before is compared afterwards to show that nothing was inserted.
        Dim antes = CLng(Valor("SELECT COUNT(*) FROM pto_vta"))
        Dim frm = Dialogos.Abrir(New FrmPuntoVenta(Sesion))
        frm.btnNuevo.PerformClick()
        frm.tbxNumero.Text = "42"
        frm.tbxDescripcion.Text = ""
        frm.btnGuardar.PerformClick()
        Assert.Equal("Indique la Descripcion", frm.erpError.GetError(frm.tbxDescripcion))
        Assert.Equal(antes, CLng(Valor("SELECT COUNT(*) FROM pto_vta")))
        frm.Close()
    End Sub
End Class
