Imports modEntities
Imports Xunit

''' <summary>
''' Tests of DlgLotesFiscales closing a fiscal lot fully, only in the system or only on the printer,
''' each on a new printer from NuevoLote.
''' </summary>
Public Class DlgLotesFiscalesTests
    Inherits Base

    ''' <summary>A fiscal point of sale of branch 1 with its printer, and an open lot of that number.</summary>
    Private Function NuevoLote(nro As Integer, Optional marca As String = "EPSON") As fiscal_lote
        ' Six random hex characters keep the names of each point of sale and printer distinct
        ' across tests.
        Dim sufijo = Guid.NewGuid.ToString("N").Substring(0, 6)
        Dim p As New pto_vta With {.sucursal_id = 1, .nro = 50, .descripcion = "PV FISCAL " & sufijo, .fiscal = True}
        p.Insert(Sesion.getConn, Nothing)
        Dim f As New fiscal With {.nombre = "FISCAL " & sufijo, .numero = "9", .pto_vta_id = p.id, .marca = marca, .modelo = 1, .puerto = 1, .baudios = 9600}
        f.Insert(Sesion.getConn, Nothing)
        ' Set to Nothing right after the new printer is inserted, in the same way DlgLotesTests
        ' does with lst_PosnetSucursal after adding a posnet.
        ClsEnumerados.Instancia.lst_Fiscal = Nothing
        Dim l As New fiscal_lote With {.fiscal_id = f.id, .nro_lote = nro}
        l.Insert(Sesion.getConn, Nothing)
        Return l
    End Function

    Private Function Abrir(l As fiscal_lote) As DlgLotesFiscales
        ' Open shifts are closed before the dialog opens.
        CerrarTurnosAbiertos()
        Dim dlg = Dialogos.Abrir(New DlgLotesFiscales(Sesion, True))
        ' Choosing the new printer narrows the grid to its lots. Exactly one is expected, the lot
        ' just inserted.
        dlg.cbxFiscales.SelectedValue = l.fiscal_id
        Assert.Equal(1, dlg.dgvLotes.Rows.Count)
        ' Making row 0 current selects that lot for the close buttons.
        dlg.dgvLotes.CurrentCell = dlg.dgvLotes.Rows(0).Cells(1)
        Return dlg
    End Function

    Private Function Cerrado(l As fiscal_lote) As Boolean
        ' An open lot keeps the 1/1/1900 default in fecha_cierre, so any later year means closed.
        Return CDate(Valor("SELECT fecha_cierre FROM fiscal_lote WHERE id = @p0", l.id)).Year > 1900
    End Function

    <Fact>
    Public Sub CerrarUnLoteHaceElCierreZYLoGuarda()
        Dim l = NuevoLote(1)
        Dim dlg = Abrir(l)
        ' Yes confirms the close, and OK dismisses each notice. The last message is the one that
        ' reports success.
        Using d As New Dialogos(DialogResult.Yes, DialogResult.OK)
            dlg.btnCerrarLote.PerformClick()
            Assert.Equal("Se ha cerrado el lote.", d.Mensajes.Last())
        End Using
        Assert.True(Cerrado(l))
        ' A closed lot leaves the grid, which lists only open ones.
        Assert.Equal(0, dlg.dgvLotes.Rows.Count)
        ' The printer counted the Z: its last closing is now the lot's number.
        Dim drv As New modFiscal.ClsFiscal
        Assert.True(drv.ControlarSiTieneFiscal(l.Fiscal))
        ' The new printer's last Z is 1, the number of the lot just closed.
        Assert.Equal(1, drv.getUltimoCierreZ())
        dlg.Close()
    End Sub

    <Fact>
    Public Sub ReporteZDeUnLoteAbiertoNoCierraLaPantalla()
        Dim l = NuevoLote(7)
        Dim dlg = Abrir(l)
        ' The lot's user column shows ADMINISTRADOR, the session's user.
        Assert.Equal("ADMINISTRADOR", dlg.dgvLotes.Rows(0).Cells(dlg.Usuario.Index).FormattedValue)
        ' The Z report leaves both the dialog and the lot open.
        dlg.ReporteZToolStripMenuItem.PerformClick()
        Assert.True(dlg.Visible)
        Assert.False(Cerrado(l))
        dlg.Close()
    End Sub

    <Fact>
    Public Sub UnLoteQueNoSigueAlUltimoZNoSeCierra()
        Dim l = NuevoLote(5)
        Dim dlg = Abrir(l)
        Using d As New Dialogos(DialogResult.OK)
            dlg.btnCerrarLote.PerformClick()
            ' Lot 5 does not follow the printer's last Z (1), so only an error appears and one OK
            ' answers it.
            Assert.Contains("El ultimo numero de lote en la Fiscal es el 1 el que esta intentado cerrar es el 5", d.Mensajes.Single())
        End Using
        Assert.False(Cerrado(l))

        ' Closing it in the system only does not touch the printer.
        Using d As New Dialogos(DialogResult.Yes, DialogResult.OK)
            dlg.btnCerrarLoteSoloSistema.PerformClick()
            Assert.Equal("Se ha cerrado el lote solo del sistema.", d.Mensajes.Last())
        End Using
        Assert.True(Cerrado(l))
        Dim drv As New modFiscal.ClsFiscal
        drv.ControlarSiTieneFiscal(l.Fiscal)
        ' This printer is new, so its Z count is still 0 after the close.
        Assert.Equal(0, drv.getUltimoCierreZ())
        dlg.Close()

        ' the same check on a ticket printer
        Dim tk = NuevoLote(5, "EPSON_TICKET")
        dlg = Abrir(tk)
        Using d As New Dialogos(DialogResult.OK)
            dlg.btnCerrarLote.PerformClick()
            Assert.Contains("El ultimo numero de lote en la Fiscal es el 1 el que esta intentado cerrar es el 5", d.Mensajes.Single())
        End Using
        Assert.False(Cerrado(tk))
        dlg.Close()
    End Sub

    <Fact>
    Public Sub CerrarSoloEnLaImpresoraDejaElLoteAbierto()
        Dim l = NuevoLote(1)
        Dim dlg = Abrir(l)
        Using d As New Dialogos(DialogResult.Yes, DialogResult.OK)
            ' Closing only on the printer runs the Z but leaves the lot open and still listed.
            dlg.btnCerrarLoteSoloFiscal.PerformClick()
            Assert.Equal("Se ha cerrado el lote solo impresora fiscal.", d.Mensajes.Last())
        End Using
        Assert.False(Cerrado(l))
        Assert.Equal(1, dlg.dgvLotes.Rows.Count)
        Dim drv As New modFiscal.ClsFiscal
        drv.ControlarSiTieneFiscal(l.Fiscal)
        Assert.Equal(1, drv.getUltimoCierreZ())
        dlg.Close()
    End Sub
End Class
