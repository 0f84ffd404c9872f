Imports modEntities
Imports Xunit

''' <summary>
''' The tests create, search, edit and delete a tax through FrmImpuesto, checking each step against
''' the impuesto table.
''' </summary>
Public Class FrmImpuestoTests
    Inherits Base

    <Fact>
    Public Sub AgregarBuscarModificarYBorrarUnImpuesto()
        Dim frm = Dialogos.Abrir(New FrmImpuesto(Sesion))
        frm.btnAgregar.PerformClick()
        frm.txtNombre.Text = "PERCEPCION IIBB"
        frm.cbxTipo.SelectedItem = "CREDITO"
        frm.cbxGrupo.SelectedItem = "PERCEPCION"
        frm.cbxBase.SelectedItem = "TOTAL"
        frm.txtValor.Text = "3"
        frm.nudOrden.Value = 5
        ' The account is chosen in the search dialog by row text, and the row read below expects
        ' cuenta_id 11301.
        Using New Dialogos(ElegirFila("IVA CREDITO FISCAL"))
            frm.btnBuscarCuenta.PerformClick()
        End Using
        frm.btnGuardar.PerformClick()
        Dim id = CInt(Valor("SELECT id FROM impuesto WHERE nombre = 'PERCEPCION IIBB' AND tipo = 'CREDITO' AND grupo = 'PERCEPCION' AND base_calculo = 'TOTAL' AND valor = 3 AND orden = 5 AND cuenta_id = 11301"))

        ' The lower-case "percep" still finds "PERCEPCION IIBB".
        frm.txtNombreBus.Text = "percep"
        frm.buscarImpuestos.PerformClick()
        Assert.Equal(1, frm.dgvImpuesto.Rows.Count)
        ' The column named TotalLinea shows the tax's account name.
        Assert.Equal("IVA CREDITO FISCAL", frm.dgvImpuesto.Rows(0).Cells("TotalLinea").FormattedValue)

        frm.btnModificar.PerformClick()
        ' a name longer than its column is refused: the form stays in edit mode
        frm.txtNombre.Text = New String("X"c, 101)
        Using d As New Dialogos(DialogResult.OK)
            frm.btnGuardar.PerformClick()
            Assert.Single(d.Mensajes)
        End Using
        Assert.True(frm.btnGuardar.Enabled)
        Assert.Equal("PERCEPCION IIBB", Valor("SELECT nombre FROM impuesto WHERE id = @p0", id))
        frm.txtNombre.Text = "PERCEPCION IIBB"
        frm.txtValor.Text = "4"
        ' The name is set back to a valid value before saving the new value of 4.
        frm.btnGuardar.PerformClick()
        Assert.Equal(CDec(4), CDec(Valor("SELECT valor FROM impuesto WHERE id = @p0", id)))

        ' deleting the last row of the whole list
        frm.txtNombreBus.Text = ""
        ' An empty filter lists every tax, so the new tax is expected to be the last row.
        frm.buscarImpuestos.PerformClick()
        Dim filas = frm.dgvImpuesto.Rows.Count
        IrAUltimaFila(frm.dgvImpuesto)
        Assert.Equal("PERCEPCION IIBB", frm.txtNombre.Text)
        ' Yes answers the confirmation asked before deleting.
        Using New Dialogos(DialogResult.Yes)
            frm.btnBorrar.PerformClick()
        End Using
        Assert.Null(Valor("SELECT id FROM impuesto WHERE id = @p0", id))
        ' The grid loses exactly the deleted row.
        Assert.Equal(filas - 1, frm.dgvImpuesto.Rows.Count)
        frm.Close()
    End Sub

    <Fact>
    Public Sub SinCuentaOSinValorNumericoNoSeGuarda()
        Dim antes = CInt(Valor("SELECT COUNT(*) FROM impuesto"))
        Dim frm = Dialogos.Abrir(New FrmImpuesto(Sesion))
        frm.btnAgregar.PerformClick()
        frm.txtNombre.Text = "TASA MUNICIPAL"
        frm.cbxTipo.SelectedItem = "DEBITO"
        frm.cbxGrupo.SelectedItem = "OTROS"
        frm.cbxBase.SelectedItem = "NETO"
        frm.txtValor.Text = "1"
        ' The value is numeric but no account was chosen, so the error is placed on lblCuenta.
        frm.btnGuardar.PerformClick()
        Assert.Equal("Indique la Cuenta", frm.errorP.GetError(frm.lblCuenta))

        ' The account is still missing; with a value of "uno", the numeric error appears on
        ' txtValor.
        frm.txtValor.Text = "uno"
        frm.btnGuardar.PerformClick()
        Assert.Equal("El campo valor debe ser numerico", frm.errorP.GetError(frm.txtValor))
        ' Neither attempt inserted a row.
        Assert.Equal(antes, CInt(Valor("SELECT COUNT(*) FROM impuesto")))
        frm.Close()
    End Sub
End Class

''' <summary>
''' DlgSeleccionarImpuesto must list only credit taxes and return the chosen one in its Tag.
''' </summary>
Public Class DlgSeleccionarImpuestoTests
    Inherits Base

    <Fact>
    Public Sub ListaLosDeCreditoYDevuelveElElegido()
        Dim dlg = Dialogos.Abrir(New DlgSeleccionarImpuesto)
        Dim items = dlg.cbxImpuesto.Items.Cast(Of impuesto).ToList()
        Assert.True(items.Count >= 2)
        Assert.All(items, Sub(i) Assert.Equal("CREDITO", i.tipo))
        ' FindIndex gives -1 when "IVA 10.5" is absent, which leaves nothing selected, and the Tag
        ' assertions then fail.
        dlg.cbxImpuesto.SelectedIndex = items.FindIndex(Function(i) i.nombre = "IVA 10.5")
        dlg.OK_Button.PerformClick()
        Assert.Equal(DialogResult.OK, dlg.DialogResult)
        Assert.Equal("IVA 10.5", CType(dlg.Tag, impuesto).nombre)
        Assert.Equal(11301, CType(dlg.Tag, impuesto).cuenta_id)
    End Sub

    <Fact>
    Public Sub SinEleccionNoDevuelveNada()
        ' With no selection, OK neither sets DialogResult nor fills Tag, and the dialog stays
        ' open, so the test closes it itself.
        Dim dlg = Dialogos.Abrir(New DlgSeleccionarImpuesto)
        dlg.cbxImpuesto.SelectedIndex = -1
        dlg.OK_Button.PerformClick()
        Assert.Equal(DialogResult.None, dlg.DialogResult)
        Assert.Null(dlg.Tag)
        Assert.True(dlg.Visible)
        dlg.Close()
    End Sub
End Class
