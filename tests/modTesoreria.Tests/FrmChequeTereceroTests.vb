Imports modEntities
Imports Xunit

Public Class FrmChequeTereceroTests
    Inherits Base

    <Fact>
    Public Sub RegistraYModificaUnChequeDeTercero()
        ' A random eight-digit number keeps this cheque apart from those of earlier runs.
        Dim nro = CStr(New Random().Next(10000000, 99999999))
        Dim frm = Dialogos.Abrir(New FrmChequeTerecero(Sesion))
        frm.txtImporte.Text = "750"
        frm.txtNroCheque.Text = nro
        frm.txtBanco.Text = "BANCO CREDICOOP"
        frm.txtTitular.Text = "JUAN PEREZ"
        frm.btnAceptar.PerformClick()
        Assert.Equal(DialogResult.OK, frm.DialogResult)
        ' The saved cheque comes back through the form's Tag, and it is reloaded from the database
        ' to check what was stored.
        Dim ch = cheque.FillById(CType(frm.Tag, cheque).id, Sesion.getConn)
        Assert.Equal("TERCERO", ch.pertenece)
        Assert.Equal(750D, ch.importe)
        Assert.True(ch.vEnCartera)
        ' Registering makes exactly one movement, whose journal line posts to account 11104 in a
        ' balanced process.
        Dim ld = ch.lstChequeMovimiento.Single().LibroDiario
        Assert.Equal(11104, ld.cuenta_id)
        Assert.True(Balanceado(ld.proceso_id))
        Assert.Equal("REGISTRACION MANUAL CHEQUE TERCERO", Valor("SELECT c.nombre FROM proceso p JOIN proceso_cat c ON c.id = p.proceso_cat_id WHERE p.id = @p0", ld.proceso_id))

        ' Editing rewrites the number on the cheque and on its entry, and keeps the cheque an e-cheq.
        Valor("UPDATE cheque SET e_cheq = 1 WHERE id = @p0", ch.id)
        ch = cheque.FillById(ch.id, Sesion.getConn)
        ' Adding 1 gives a different number that is still numeric; 99999999 becomes 100000000.
        Dim nuevo = CStr(CLng(nro) + 1)
        Dim edit = Dialogos.Abrir(New FrmChequeTerecero(ch, Sesion))
        ' A registered cheque's amount can't be edited.
        Assert.False(edit.txtImporte.Enabled)
        edit.txtNroCheque.Text = nuevo
        edit.btnAceptar.PerformClick()
        Assert.Equal(nuevo, Valor("SELECT nro_cheque FROM cheque WHERE id = @p0", ch.id))
        ' The new number also replaces the comprobante of the entry found when the cheque was
        ' registered.
        Assert.Equal(nuevo, Valor("SELECT comprobante FROM libro_diario WHERE id = @p0", ld.id))
        Assert.True(CBool(Valor("SELECT e_cheq FROM cheque WHERE id = @p0", ch.id)))
    End Sub

    <Fact>
    Public Sub SinImporteNoSeRegistra()
        Dim antes = Valor("SELECT COUNT(*) FROM cheque")
        Dim frm = Dialogos.Abrir(New FrmChequeTerecero(Sesion))
        frm.txtImporte.Text = "0"
        frm.txtNroCheque.Text = "123"
        frm.btnAceptar.PerformClick()
        ' A zero amount is refused with an error on txtImporte, and the cheque count stays the
        ' same.
        Assert.Equal("El importe debe ser mayor a cero.", frm.erpError.GetError(frm.txtImporte))
        Assert.Equal(antes, Valor("SELECT COUNT(*) FROM cheque"))
        frm.Close()
    End Sub
End Class
