Imports modEntities
Imports Xunit

''' <summary>
''' The tests add, edit, deactivate and set as default a fiscal printer through FrmFiscal, checking
''' each saved column with SQL.
''' </summary>
Public Class FrmFiscalTests
    Inherits Base

    ''' <summary>
    ''' Returns True only when the name search leaves exactly one row, so the caller can act on that
    ''' row.
    ''' </summary>
    Private Function Seleccionar(frm As FrmFiscal, nombre As String) As Boolean
        frm.txtNombreBus.Text = nombre
        frm.btnBuscar.PerformClick()
        Return frm.dgvFiscal.Rows.Count = 1
    End Function

    <Fact>
    Public Sub AgregarModificarYPredeterminarUnaImpresora()
        ' A random six-character suffix keeps the name unique from run to run, so the lookups by
        ' name match one row.
        Dim nombre = "FISCAL " & Guid.NewGuid.ToString("N").Substring(0, 6)
        Dim frm = Dialogos.Abrir(New FrmFiscal(Sesion))
        frm.btnAgregar.PerformClick()
        frm.txtNombre.Text = nombre
        frm.txtNumero.Text = "2002"
        frm.cbxPtoVta.SelectedValue = 701
        frm.cbxMarca.SelectedItem = "HASAR"
        frm.cbxPuertoSerie.SelectedItem = "COM3"
        frm.cbxVelocidad.SelectedItem = "19200"
        Using d As New Dialogos(DialogResult.OK)
            frm.btnGuardar.PerformClick()
            Assert.Contains("guardado correctamente", d.Mensajes.Single())
        End Using
        ' The combo choices are stored as numbers: "COM3" is saved as puerto = 3 and "19200" as
        ' baudios = 19200.
        Dim id = CInt(Valor("SELECT id FROM fiscal WHERE nombre = @p0 AND numero = '2002' AND pto_vta_id = 701 AND marca = 'HASAR' AND modelo = 3 AND puerto = 3 AND baudios = 19200 AND baja = 0", nombre))

        ' Modify: the port and speed saved are kept. The search starts from the last row.
        IrAUltimaFila(frm.dgvFiscal)
        Assert.True(Seleccionar(frm, nombre))
        frm.btnModificar.PerformClick()
        frm.chkBaja.Checked = True
        Using New Dialogos(DialogResult.OK)
            frm.btnGuardar.PerformClick()
        End Using
        ' Only baja was changed, so port and speed must still be 3 and 19200 after saving.
        Assert.NotNull(Valor("SELECT id FROM fiscal WHERE id = @p0 AND baja = 1 AND puerto = 3 AND baudios = 19200", id))

        Assert.True(Seleccionar(frm, nombre))
        frm.btnPredeterminada.PerformClick()
        ' Setting as default stores the printer's id in the application settings.
        Assert.Equal(id, Global.modTesoreria.My.MySettings.Default.idFiscal)
        frm.Close()
    End Sub

    <Fact>
    Public Sub SinNombreNoSeGuarda()
        Dim antes = CLng(Valor("SELECT COUNT(*) FROM fiscal"))
        Dim frm = Dialogos.Abrir(New FrmFiscal(Sesion))
        frm.btnAgregar.PerformClick()
        frm.txtNumero.Text = "2003"
        frm.cbxPtoVta.SelectedValue = 701
        frm.btnGuardar.PerformClick()
        ' The missing name is reported through the ErrorProvider on txtNombre, not through a
        ' message box.
        Assert.Equal("Indique el dato", frm.erpError.GetError(frm.txtNombre))
        ' The unchanged count shows nothing was inserted.
        Assert.Equal(antes, CLng(Valor("SELECT COUNT(*) FROM fiscal")))
        frm.Close()
    End Sub
End Class
