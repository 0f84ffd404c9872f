Imports modEntities
Imports Xunit

''' <summary>
''' Creates a credit/debit note type, filters for it and edits it, checking the stored columns by
''' SQL.
''' </summary>
Public Class frmCredDebTests
    Inherits Base

    <Fact>
    Public Sub NuevoFiltrarYModificarUnTipoDeNota()
        Dim frm = Dialogos.Abrir(New frmCredDeb(Sesion))
        frm.btnNuevo.PerformClick()
        frm.txtDescripcion.Text = "DEVOLUCION DE MERCADERIA"
        frm.cbxAplicable.SelectedItem = "PROVEEDOR"
        frm.cbxTipoNota.SelectedItem = "DEBITO"
        ' The account picked here is stored as cuenta_id 52201, which the id query below requires.
        Using New Dialogos(ElegirFila("GASTOS GENERALES"))
            frm.btnBuscarCuent.PerformClick()
        End Using
        ' Unlike the income-type form, this save runs with no dialog scope around it.
        frm.btnGuardar.PerformClick()
        ' Matching on all four columns checks that each chosen value was stored.
        Dim id = CInt(Valor("SELECT id FROM cred_deb_tipo WHERE descripcion = 'DEVOLUCION DE MERCADERIA' AND aplicable = 'PROVEEDOR' AND tipo_nota = 'DEBITO' AND cuenta_id = 52201"))

        IrAUltimaFila(frm.dgvCredDeb)
        ' The lowercase prefix "devol" finds the uppercase description, leaving a single row.
        frm.txtBuscar.Text = "devol"
        frm.btnBuscar.PerformClick()
        Assert.Equal(1, frm.dgvCredDeb.Rows.Count)
        Assert.Equal("DEVOLUCION DE MERCADERIA", frm.dgvCredDeb.Rows(0).Cells(0).FormattedValue)
        Assert.Equal("PROVEEDOR", frm.dgvCredDeb.Rows(0).Cells(1).FormattedValue)

        ' The current cell is placed on the filtered row before Modificar. The later check by id
        ' shows that same row was updated.
        frm.dgvCredDeb.CurrentCell = frm.dgvCredDeb.Rows(0).Cells(0)
        frm.btnModificar.PerformClick()
        frm.txtDescripcion.Text = "DEVOLUCION A PROVEEDOR"
        frm.cbxTipoNota.SelectedItem = "CREDITO"
        frm.btnGuardar.PerformClick()
        Assert.Equal("CREDITO", Valor("SELECT tipo_nota FROM cred_deb_tipo WHERE id = @p0 AND descripcion = 'DEVOLUCION A PROVEEDOR'", id))
        ' After the save, the shared enumeration list already holds the new description.
        Assert.Contains(ClsEnumerados.Instancia.lst_credDebTipo, Function(c) c.descripcion = "DEVOLUCION A PROVEEDOR")
        frm.Close()
    End Sub

    <Fact>
    Public Sub SinDescripcionOSinCuentaNoSeGuarda()
        Dim antes = CInt(Valor("SELECT COUNT(*) FROM cred_deb_tipo"))
        Dim frm = Dialogos.Abrir(New frmCredDeb(Sesion))
        frm.btnNuevo.PerformClick()
        Using New Dialogos(ElegirFila("GASTOS GENERALES"))
            frm.btnBuscarCuent.PerformClick()
        End Using
        frm.btnGuardar.PerformClick()
        ' Description is empty while an account is chosen, so only the description error is
        ' expected.
        Assert.Equal("Complete la descripción", frm.ErrorProvider1.GetError(frm.txtDescripcion))

        ' Cancel and Nuevo clear the chosen account for the second attempt.
        frm.btnCancelar.PerformClick()
        frm.btnNuevo.PerformClick()
        frm.txtDescripcion.Text = "SIN CUENTA"
        frm.btnGuardar.PerformClick()
        ' This form puts the missing-account error on the lookup button, not on a text box.
        Assert.Equal("Indique la cuenta", frm.ErrorProvider1.GetError(frm.btnBuscarCuent))
        Assert.Equal(antes, CInt(Valor("SELECT COUNT(*) FROM cred_deb_tipo")))
        frm.Close()
    End Sub
End Class
