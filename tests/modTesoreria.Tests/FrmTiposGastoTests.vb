Imports modEntities
Imports Xunit

Public Class FrmTiposGastoTests
    Inherits Base

    Private Function Abrir() As FrmTiposGasto
        Return Dialogos.Abrir(New FrmTiposGasto(Sesion))
    End Function

    Private Function Seleccionar(frm As FrmTiposGasto, descripcion As String) As Boolean
        ' Searches by text. The result is True only when exactly one row remains.
        frm.txtGastoTipoBusq.Text = descripcion
        frm.btnBuscar.PerformClick()
        Return frm.dgvGastoTipo.Rows.Count = 1
    End Function

    <Fact>
    Public Sub NuevoModificarYEliminarUnTipoDeGasto()
        Dim frm = Abrir()
        frm.btnNuevo.PerformClick()
        frm.txtGastoTipo.Text = "MANTENIMIENTO DE CUENTA"
        frm.cbxPertenece.SelectedItem = "GASTOS BANCARIOS"
        ' Choosing COMISIONES BANCARIAS stores `cuenta_id` 52102. Cost-centre index 1 stores 101.
        Using New Dialogos(ElegirFila("COMISIONES BANCARIAS"))
            frm.btnBuscarCuenta.PerformClick()
        End Using
        frm.cbxCentroCostos.SelectedIndex = 1
        Using d As New Dialogos(DialogResult.OK)
            frm.btnGuardar.PerformClick()
            Assert.Contains("registrado con éxito", d.Mensajes.Single())
        End Using
        Dim id = CInt(Valor("SELECT id FROM gasto_tipo WHERE descripcion = 'MANTENIMIENTO DE CUENTA' AND pertenece = 'GASTOS BANCARIOS' AND cuenta_id = 52102 AND centro_costo_id = 101"))
        ' "mantenimiento cuenta" finds "MANTENIMIENTO DE CUENTA", so the search ignores case and
        ' the missing "de".
        Assert.True(Seleccionar(frm, "mantenimiento cuenta"))
        ' Column 3 shows the account description, not its id.
        Assert.Equal("COMISIONES BANCARIAS", frm.dgvGastoTipo.Rows(0).Cells(3).FormattedValue)

        frm.btnModificar.PerformClick()
        frm.txtGastoTipo.Text = "MANTENIMIENTO MENSUAL"
        frm.chkBaja.Checked = True
        Using New Dialogos(DialogResult.OK)
            frm.btnGuardar.PerformClick()
        End Using
        ' Renaming and marking `baja` are saved together.
        Assert.Equal("MANTENIMIENTO MENSUAL", Valor("SELECT descripcion FROM gasto_tipo WHERE id = @p0 AND baja = 1", id))

        Assert.True(Seleccionar(frm, "MANTENIMIENTO MENSUAL"))
        ' Yes confirms the delete and OK closes the notice.
        Using New Dialogos(DialogResult.Yes, DialogResult.OK)
            frm.btnEliminar.PerformClick()
        End Using
        Assert.Null(Valor("SELECT id FROM gasto_tipo WHERE id = @p0", id))
        frm.Close()
    End Sub

    <Fact>
    Public Sub SinDescripcionOSinCuentaNoSeGuarda()
        Dim frm = Abrir()
        Dim antes = CInt(Valor("SELECT COUNT(*) FROM gasto_tipo"))
        frm.btnNuevo.PerformClick()
        frm.cbxPertenece.SelectedItem = "GASTOS GENERALES"
        Using New Dialogos(ElegirFila("GASTOS GENERALES"))
            frm.btnBuscarCuenta.PerformClick()
        End Using
        ' An account is set but the description is empty, so the save stops on `txtGastoTipo`.
        frm.btnGuardar.PerformClick()
        Assert.Equal("Ingrese la descripción", frm.ErrorProvider1.GetError(frm.txtGastoTipo))

        ' Cancel then Nuevo clears the form. The second attempt has a description but no account,
        ' so the error moves to `lblCuenta`.
        frm.btnCancelar.PerformClick()
        frm.btnNuevo.PerformClick()
        frm.txtGastoTipo.Text = "SIN CUENTA"
        frm.cbxPertenece.SelectedItem = "GASTOS GENERALES"
        frm.btnGuardar.PerformClick()
        Assert.Equal("Debe ingresar una cuenta", frm.ErrorProvider1.GetError(frm.lblCuenta))
        ' Neither attempt inserted a row.
        Assert.Equal(antes, CInt(Valor("SELECT COUNT(*) FROM gasto_tipo")))
        frm.Close()
    End Sub

    <Fact>
    Public Sub UnTipoEnUsoNoSeElimina()
        Dim tipo As New gasto_tipo With {.descripcion = "IMPUESTO AL CHEQUE", .pertenece = "GASTOS BANCARIOS", .cuenta_id = 52101}
        tipo.Insert(Sesion.getConn, Nothing)
        ' A bank expense line now uses the type, which blocks its deletion.
        Valor("INSERT INTO banco_gasto_linea (gasto_tipo_id, importe) VALUES (@p0, 10)", tipo.id)
        Dim frm = Abrir()
        Assert.True(Seleccionar(frm, "IMPUESTO AL CHEQUE"))
        Using d As New Dialogos(DialogResult.Yes, DialogResult.OK)
            frm.btnEliminar.PerformClick()
            ' The delete is refused with a message pointing to baja, and the record is still
            ' there.
            Assert.Contains("Elija la opción de baja", d.Mensajes.Last())
        End Using
        Assert.NotNull(Valor("SELECT id FROM gasto_tipo WHERE id = @p0", tipo.id))
        frm.Close()
    End Sub
End Class
