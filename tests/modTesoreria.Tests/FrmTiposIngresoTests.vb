Imports modEntities
Imports Xunit

Public Class FrmTiposIngresoTests
    Inherits Base

    <Fact>
    Public Sub NuevoFiltrarYModificarUnTipoDeIngreso()
        Dim frm = Dialogos.Abrir(New FrmTiposIngreso(Sesion))
        frm.tsbNuevo.PerformClick()
        frm.txtGastoTipo.Text = "COMISIONES COBRADAS"
        ' The account picked in the lookup below is stored as cuenta_id 41101, as the id query
        ' further down requires.
        frm.cbxPertenece.SelectedItem = "INGRESOS GENERALES"
        Using New Dialogos(ElegirFila("INTERESES GANADOS"))
            frm.btnBuscarCuenta.PerformClick()
        End Using
        ' Index 1 is stored as centro_costo_id 101 and shows as ADMINISTRACION in the grid. Index
        ' 0, used in the edit, stores centro_costo_id 0.
        frm.cbxCentroCostos.SelectedIndex = 1
        Using d As New Dialogos(DialogResult.OK)
            frm.tsbGuardar.PerformClick()
            Assert.Contains("registrado con éxito", d.Mensajes.Single())
        End Using
        ' The id is matched on all four saved columns, so this lookup also checks that each field
        ' was stored as chosen.
        Dim id = CInt(Valor("SELECT id FROM ingreso_tipo WHERE descripcion = 'COMISIONES COBRADAS' AND pertenece = 'INGRESOS GENERALES' AND cuenta_id = 41101 AND centro_costo_id = 101"))

        IrAUltimaFila(frm.dgvIngresoTipo)
        frm.txtGastoTipoBusq.Text = "comisiones"
        frm.btnBuscar.PerformClick()
        ' The lowercase partial text "comisiones" still finds the uppercase description, and
        ' exactly one row.
        Assert.Equal(1, frm.dgvIngresoTipo.Rows.Count)
        ' Cells 3 and 4 show the account and cost-centre names, not their ids.
        Assert.Equal("INTERESES GANADOS", frm.dgvIngresoTipo.Rows(0).Cells(3).FormattedValue)
        Assert.Equal("ADMINISTRACION", frm.dgvIngresoTipo.Rows(0).Cells(4).FormattedValue)

        frm.tsbModificar.PerformClick()
        frm.txtGastoTipo.Text = "COMISIONES POR SERVICIOS"
        frm.cbxCentroCostos.SelectedIndex = 0
        Using New Dialogos(DialogResult.OK)
            frm.tsbGuardar.PerformClick()
        End Using
        ' Matching the same id with centro_costo_id 0 shows the existing row was updated, not a
        ' new one added.
        Assert.Equal("COMISIONES POR SERVICIOS", Valor("SELECT descripcion FROM ingreso_tipo WHERE id = @p0 AND centro_costo_id = 0", id))
        frm.Close()
    End Sub

    <Fact>
    Public Sub SinDescripcionOSinCuentaNoSeGuarda()
        Dim antes = CInt(Valor("SELECT COUNT(*) FROM ingreso_tipo"))
        Dim frm = Dialogos.Abrir(New FrmTiposIngreso(Sesion))
        frm.tsbNuevo.PerformClick()
        frm.cbxPertenece.SelectedItem = "INGRESOS BANCARIOS"
        Using New Dialogos(ElegirFila("INTERESES GANADOS"))
            frm.btnBuscarCuenta.PerformClick()
        End Using
        ' No dialog scope wraps this save; the only result is the error on the description box.
        frm.tsbGuardar.PerformClick()
        Assert.Equal("Debe ingresar una descripción", frm.ErrorProvider1.GetError(frm.txtGastoTipo))

        ' Cancel and Nuevo drop the account picked earlier, so this attempt has a description but
        ' no account.
        frm.tsbCancelar.PerformClick()
        frm.tsbNuevo.PerformClick()
        frm.txtGastoTipo.Text = "SIN CUENTA"
        frm.tsbGuardar.PerformClick()
        Assert.Equal("Debe ingresar una cuenta", frm.ErrorProvider1.GetError(frm.txtCuenta))
        ' Neither rejected save added a row.
        Assert.Equal(antes, CInt(Valor("SELECT COUNT(*) FROM ingreso_tipo")))
        frm.Close()
    End Sub
End Class
