Imports modEntities
Imports Xunit

Public Class FrmCajaTests
    Inherits Base

    ''' <summary>
    ''' Looks a row up by its bound register's name and returns Nothing when none matches, which the
    ''' check after disabling relies on.
    ''' </summary>
    Private Function Fila(frm As FrmCaja, nombre As String) As DataGridViewRow
        Return frm.dgvCaja.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) CType(r.DataBoundItem, caja).nombre = nombre)
    End Function

    <Fact>
    Public Sub NuevaCajaConUsuarioYPuntoDeVentaSeModificaYSeDeshabilita()
        ' A random six-character suffix keeps the names unique between runs, since rows and the id
        ' are found by name.
        Dim alta = "CAJA ALTA " & Guid.NewGuid.ToString("N").Substring(0, 6)
        Dim modif = "CAJA MODIF " & Guid.NewGuid.ToString("N").Substring(0, 6)
        Dim frm = Dialogos.Abrir(New FrmCaja())
        frm.btnNuevo.PerformClick()
        frm.txtNumero.Text = "7"
        frm.txtNombre.Text = alta
        frm.cbxUsuario.SelectedValue = 702
        ' Users and points of sale go into the form's lists through their own buttons; only
        ' Guardar writes them, together with the register.
        frm.btnAgrUsuario.PerformClick()
        frm.cbxPtoVenta.SelectedValue = 701
        frm.btnAgregarPto_vta.PerformClick()
        frm.btnGuardar.PerformClick()
        ' The lookup also requires the stored nro to be 7 and the sucursal_id 1, and CInt fails
        ' the test if no row matched.
        Dim id = CInt(Valor("SELECT id FROM caja WHERE nombre = @p0 AND nro = 7 AND sucursal_id = 1", alta))
        Assert.Equal(1L, CLng(Valor("SELECT COUNT(*) FROM usuario_caja WHERE caja_id = @p0 AND usuario_id = 702", id)))
        Assert.Equal(1L, CLng(Valor("SELECT COUNT(*) FROM caja_pto_vta WHERE caja_id = @p0 AND pto_vta_id = 701", id)))
        ' The register's row in the grid shows its users in the colUsuarios column.
        Assert.Equal("CAJERO JUAN", CStr(Fila(frm, alta).Cells(frm.colUsuarios.Index).Value))

        ' Modify: a non-numeric number is saved as 0, the name changes.
        frm.dgvCaja.CurrentCell = Fila(frm, alta).Cells(0)
        frm.btnModificar.PerformClick()
        frm.txtNumero.Text = "X"
        frm.txtNombre.Text = modif
        frm.btnGuardar.PerformClick()
        ' Entering X as the number is stored as 0.
        Assert.Equal(0, CInt(Valor("SELECT nro FROM caja WHERE id = @p0 AND nombre = @p1", id, modif)))

        ' Disable: it leaves the enabled list and shows among the disabled ones; enable brings it back.
        frm.dgvCaja.CurrentCell = Fila(frm, modif).Cells(0)
        frm.btnCajaDeshabilitar.PerformClick()
        ' A baja later than 1900 marks the register disabled; enabling sets it back to 1/1/1900.
        Assert.True(CDate(Valor("SELECT baja FROM caja WHERE id = @p0", id)).Year > 1900)
        Assert.Null(Fila(frm, modif))
        ' The link switches the grid to the disabled registers, where the row is found again.
        InvocarLink(frm.lnkDes)
        frm.dgvCaja.CurrentCell = Fila(frm, modif).Cells(0)
        frm.btnCajaHabilitar.PerformClick()
        Assert.Equal(#1/1/1900#, CDate(Valor("SELECT baja FROM caja WHERE id = @p0", id)))
        frm.Close()
    End Sub

    <Fact>
    Public Sub QuitarUnUsuarioLoBorraAlGuardar()
        Dim nombre = "CAJA QUITAR " & Guid.NewGuid.ToString("N").Substring(0, 6)
        Dim c As New caja With {.nro = 8, .nombre = nombre, .sucursal_id = 1}
        c.Insert(Sesion.getConn, Nothing)
        Call New usuario_caja With {.caja_id = c.id, .usuario_id = 702}.Insert(Sesion.getConn, Nothing)
        Dim frm = Dialogos.Abrir(New FrmCaja())
        frm.dgvCaja.CurrentCell = Fila(frm, nombre).Cells(0)
        frm.btnModificar.PerformClick()
        frm.dgvUsuario.CurrentCell = frm.dgvUsuario.Rows(0).Cells(0)
        ' Yes answers the confirmation asked before removing the user.
        Using New Dialogos(DialogResult.Yes)
            frm.btnUsuQuitar.PerformClick()
        End Using
        frm.btnGuardar.PerformClick()
        ' Removing the user only reaches usuario_caja once Guardar runs.
        Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM usuario_caja WHERE caja_id = @p0", c.id)))
        frm.Close()
    End Sub

    ''' <summary>
    ''' Calls LinkLabel's protected OnLinkClicked through reflection with the label's first link,
    ''' raising LinkClicked without a mouse; the label needs at least one link.
    ''' </summary>
    Friend Shared Sub InvocarLink(lnk As LinkLabel)
        Dim m = GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        m.Invoke(lnk, {New LinkLabelLinkClickedEventArgs(lnk.Links(0))})
    End Sub
End Class
