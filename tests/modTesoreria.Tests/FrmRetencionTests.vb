Imports System.Reflection
Imports modEntities
Imports Xunit

Public Class FrmRetencionTests
    Inherits Base

    Private Function Seleccionar(frm As FrmRetencion, nombre As String) As Boolean
        ' The grid is moved to its last row before searching. The result is True only when exactly
        ' one row matches.
        IrAUltimaFila(frm.dgvRetencion)
        frm.txtNombreBus.Text = nombre
        frm.btnBuscar.PerformClick()
        Return frm.dgvRetencion.Rows.Count = 1
    End Function

    <Fact>
    Public Sub NuevaModificarYEliminarUnaRetencion()
        Dim frm = Dialogos.Abrir(New FrmRetencion)
        Assert.True(frm.colId.Visible)
        frm.btnNuevo.PerformClick()
        frm.txtNombre.Text = "IIBB SERVICIOS"
        frm.cbxTipo.SelectedItem = "EFECTUADA"
        frm.cbxTributo.SelectedItem = "INGRESOS BRUTOS"
        frm.txtPorc_inscripto.Text = "3"
        frm.txtPorc_noinscripto.Text = "6"
        frm.txtMonto_noretencion.Text = "50000"
        frm.txtMinimo_inscripto.Text = "100"
        frm.txtMinimo_noinscripto.Text = "50"
        frm.txtIdImpuesto.Text = "2"
        frm.cbxEmpresa.SelectedValue = 1
        ' `ElegirFila` picks the named account in the lookup that the search button opens.
        Using New Dialogos(ElegirFila("RETENCIONES A DEPOSITAR"))
            frm.btnBuscarCuenta.PerformClick()
        End Using
        Assert.Equal("RETENCIONES A DEPOSITAR", frm.lblCuentaDesc.Text)
        Using d As New Dialogos(DialogResult.OK)
            frm.btnGuardar.PerformClick()
            Assert.Single(d.Mensajes)
        End Using
        ' Every typed field is checked as stored. The account picked in the lookup is stored as
        ' `cuenta_id` 21401.
        Dim id = CInt(Valor("SELECT id FROM retencion WHERE nombre = 'IIBB SERVICIOS' AND tipo = 'EFECTUADA' AND tributo = 'INGRESOS BRUTOS' AND porc_inscripto = 3 AND porc_noinscripto = 6 AND monto_noretencion = 50000 AND minimo_inscripto = 100 AND minimo_noinscripto = 50 AND empresa_id = 1 AND cuenta_id = 21401"))
        ' The tax id is not a column here; it is read back through `vidImpuestoAdic`.
        Assert.Equal(2, retencion.FillById(id, Sesion.getConn).vidImpuestoAdic)

        ' A partial, lower-case name is enough to find the record.
        Assert.True(Seleccionar(frm, "iibb serv"))
        ' removing the account and cancelling leaves it on the record
        frm.btnModificar.PerformClick()
        frm.btnQuitarCuenta.PerformClick()
        ' Cancelling after removing the account restores the stored account on screen.
        frm.btnCancelar.PerformClick()
        Assert.Equal("RETENCIONES A DEPOSITAR", frm.lblCuentaDesc.Text)
        frm.btnModificar.PerformClick()
        frm.txtPorc_inscripto.Text = "3.5"
        ' Removing the account shows the placeholder, and saving stores `cuenta_id` as 0.
        frm.btnQuitarCuenta.PerformClick()
        Assert.Equal("(Seleccione una cuenta...)", frm.lblCuentaDesc.Text)
        Using New Dialogos(DialogResult.OK)
            frm.btnGuardar.PerformClick()
        End Using
        Assert.Equal(0, CInt(Valor("SELECT cuenta_id FROM retencion WHERE id = @p0", id)))
        ' `CDec` parses "3.5" under the current culture, the same as the value read back.
        Assert.Equal(CDec("3.5"), CDec(Valor("SELECT porc_inscripto FROM retencion WHERE id = @p0", id)))

        Assert.True(Seleccionar(frm, "IIBB SERVICIOS"))
        Using New Dialogos(DialogResult.Yes, DialogResult.OK)
            frm.btnEliminar.PerformClick()
        End Using
        Assert.Null(Valor("SELECT id FROM retencion WHERE id = @p0", id))
        Assert.Equal(0, frm.dgvRetencion.Rows.Count)
        frm.Close()
    End Sub

    Private Function Tecla(frm As FrmRetencion, manejador As String, caja As TextBox, c As Char) As KeyPressEventArgs
        ' Calls the form's private KeyPress handler by reflection and returns the same event args.
        ' The caller then reads what the handler set on `KeyChar` or `Handled`.
        Dim e As New KeyPressEventArgs(c)
        frm.GetType().GetMethod(manejador, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {caja, e})
        Return e
    End Function

    <Fact>
    Public Sub LasCajasNumericasRechazanLetras()
        Dim frm = Dialogos.Abrir(New FrmRetencion)
        frm.btnNuevo.PerformClick()
        frm.txtPorc_inscripto.Text = "2"
        ' The percentage box turns a letter into `ChrW(0)` and keeps digits. The tax-id box
        ' rejects with `Handled` instead.
        Assert.Equal(ChrW(0), Tecla(frm, "txtPorc_inscripto_KeyPress", frm.txtPorc_inscripto, "a"c).KeyChar)
        Assert.Equal("5"c, Tecla(frm, "txtPorc_inscripto_KeyPress", frm.txtPorc_inscripto, "5"c).KeyChar)
        Assert.True(Tecla(frm, "txtIdImpuesto_KeyPress", frm.txtIdImpuesto, "x"c).Handled)
        Assert.False(Tecla(frm, "txtIdImpuesto_KeyPress", frm.txtIdImpuesto, "7"c).Handled)
        frm.btnCancelar.PerformClick()
        frm.Close()
    End Sub
End Class
