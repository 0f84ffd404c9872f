Imports modEntities
Imports Xunit

''' <summary>
''' The tests create, search and edit a material with its currency, uses and margin tiers through
''' FrmMaterial.
''' </summary>
Public Class FrmMaterialTests
    Inherits Base

    ''' <summary>
    ''' Makes the row's first cell current, because removing a margin acts on the current row.
    ''' </summary>
    Private Sub ElegirUtilidad(frm As FrmMaterial, fila As Integer)
        frm.dgvUtilidades.CurrentCell = frm.dgvUtilidades.Rows(fila).Cells(0)
    End Sub

    <Fact>
    Public Sub NuevoConMonedaOpcionesYUtilidadesLuegoQuitarUna()
        Dim frm = Dialogos.Abrir(New FrmMaterial(Sesion))
        Assert.Contains("ORDEN TRABAJO", frm.clbAplicable.Items.Cast(Of Object).Select(Function(i) CStr(i)))
        ' The option offered in the list comes from the MATERIAL APLICABLE parameter.
        Assert.Equal("ORDEN TRABAJO", Valor("SELECT valor FROM parametro WHERE nombre = 'MATERIAL APLICABLE'"))

        frm.btnNuevo.PerformClick()
        frm.txtMaterial.Text = "CUBIERTA 175/70"
        frm.cbxTipo.SelectedItem = "REPUESTO"
        frm.cbxMoneda.SelectedValue = 2
        ' Choosing currency 2 shows its quote of 1000.
        Assert.Equal(CDec(1000), CDec(frm.lblCotizacion.Text))
        frm.chkCodifica.Checked = True
        frm.clbAplicable.SetItemChecked(0, True)
        ' Three tiers are added: up to 10 at 30, up to 50 at 20 and up to 99 at 5.
        frm.txtCantidadHasta.Text = "10"
        frm.txtUtilidad.Text = "30"
        frm.btnAgregarUtilidad.PerformClick()
        frm.txtCantidadHasta.Text = "50"
        frm.txtUtilidad.Text = "20"
        frm.btnAgregarUtilidad.PerformClick()
        frm.txtCantidadHasta.Text = "99"
        frm.txtUtilidad.Text = "5"
        frm.btnAgregarUtilidad.PerformClick()
        Assert.Equal(3, frm.dgvUtilidades.Rows.Count)
        ' Row 2 (99 at 5) is removed before saving, so two tiers are saved, one of them 10 at 30.
        ElegirUtilidad(frm, 2)
        frm.btnQuitarUtilidad.PerformClick()
        Assert.Equal(2, frm.dgvUtilidades.Rows.Count)
        frm.btnGuardar.PerformClick()

        Dim id = CInt(Valor("SELECT id FROM material WHERE material = 'CUBIERTA 175/70' AND tipo = 'REPUESTO' AND moneda_id = 2 AND codifica = 1"))
        Assert.Equal(CLng(2), Valor("SELECT COUNT(*) FROM material_utilidad WHERE material_id = @p0", id))
        Assert.Equal(CDec(30), CDec(Valor("SELECT utilidad FROM material_utilidad WHERE material_id = @p0 AND cantidad_hasta = 10", id)))
        ' The first checklist item was checked, and the saved material is expected to apply to
        ' ORDEN TRABAJO.
        Assert.True(material.FillById(id, Sesion.getConn).vAplicaA("ORDEN TRABAJO"))

        ' search, modify: a saved margin row is removed on save
        IrAUltimaFila(frm.dgvMaterial)
        frm.txtbuscar.Text = "cubierta"
        frm.btnBuscar.PerformClick()
        Assert.Equal(1, frm.dgvMaterial.Rows.Count)
        frm.dgvMaterial.CurrentCell = frm.dgvMaterial.Rows(0).Cells(0)
        Assert.Equal("ORDEN TRABAJO", frm.dgvMaterial.Rows(0).Cells("colVAplicables").FormattedValue)
        Assert.Equal(2, frm.dgvUtilidades.Rows.Count)
        frm.btnEditar.PerformClick()
        ' Removing the first saved tier and saving must delete it from the table, leaving one row.
        ElegirUtilidad(frm, 0)
        frm.btnQuitarUtilidad.PerformClick()
        frm.btnGuardar.PerformClick()
        Assert.Equal(CLng(1), Valor("SELECT COUNT(*) FROM material_utilidad WHERE material_id = @p0", id))
        frm.Close()
    End Sub

    <Fact>
    Public Sub SinNombreOSinCantidadNoSeAcepta()
        Dim antes = CInt(Valor("SELECT COUNT(*) FROM material"))
        Dim frm = Dialogos.Abrir(New FrmMaterial(Sesion))
        frm.btnNuevo.PerformClick()
        ' A name of spaces only is refused like an empty one.
        frm.txtMaterial.Text = "  "
        frm.cbxTipo.SelectedItem = "INSUMO"
        frm.btnGuardar.PerformClick()
        Assert.Equal("Indique la descripción", frm.ErrorProvider1.GetError(frm.txtMaterial))
        Assert.Equal(antes, CInt(Valor("SELECT COUNT(*) FROM material")))

        ' A quantity of 0 is refused, and no tier row is added.
        frm.txtCantidadHasta.Text = "0"
        frm.txtUtilidad.Text = "10"
        frm.btnAgregarUtilidad.PerformClick()
        Assert.Equal("Indique la cantidad", frm.ErrorProvider1.GetError(frm.txtCantidadHasta))
        Assert.Equal(0, frm.dgvUtilidades.Rows.Count)
        frm.Close()
    End Sub
End Class
