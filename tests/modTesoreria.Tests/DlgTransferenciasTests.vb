Imports modEntities
Imports Xunit

''' <summary>
''' Tests of DlgTransferencias receiving, accepting in bulk and deleting transfers between branches
''' 1 and 2.
''' </summary>
Public Class DlgTransferenciasTests
    Inherits Base

    Private Shared Sub Ver(dlg As DlgTransferencias, link As LinkLabel)
        ' The handler is private, so it is called through reflection. The link passed as sender
        ' decides which list is searched.
        dlg.GetType().GetMethod("lklBuscar_LinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dlg, {link, Nothing})
    End Sub

    Private Shared Function Fila(dlg As DlgTransferencias, t As transferencia) As DataGridViewRow
        ' FirstOrDefault gives Nothing when the transfer is not listed, which is how the tests
        ' assert that it left the list.
        Return dlg.dgvTransferencias.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) CType(r.DataBoundItem, transferencia).id = t.id)
    End Function

    Private Shared Sub Elegir(dlg As DlgTransferencias, t As transferencia)
        ' Fila must find the transfer here, or .Cells fails.
        dlg.dgvTransferencias.CurrentCell = Fila(dlg, t).Cells(dlg.colTransNro.Index)
        ' Opening and closing the context menu runs whatever the dialog does when the menu opens,
        ' for the chosen row, as a right-click would.
        dlg.cmsTransferencias.Show(dlg.dgvTransferencias, New Point(5, 5))
        dlg.cmsTransferencias.Close()
    End Sub

    Private Shared Sub CerrarReportes()
        ' ToList takes a copy first, because closing a form changes Application.OpenForms.
        For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Name = "FrmConsultaReports").ToList
            f.Close()
        Next
    End Sub

    <Fact>
    Public Sub RecibirUnaTransferenciaMueveSusValores()
        FrmTransferenciaTests.IngresarEfectivo(1, 3000)
        Dim chq = FrmTransferenciaTests.ChequeEnCartera("T-8101", 750)
        ' Sends 800 in cash and the cheque of 750 from branch 1. The balances are read before
        ' receipt in branch 2 (11101, 11104) and branch 1 (11501).
        Dim t = FrmTransferenciaTests.Enviar(Sesion, "800", "T-8101")
        Dim cajaDestino = FrmTransferenciaTests.Saldo(11101, 2)
        Dim chequesDestino = FrmTransferenciaTests.Saldo(11104, 2)
        Dim puente = FrmTransferenciaTests.Saldo(11501, 1)

        ' A session for branch 2 receives the transfer. Finally restores branch 1, which the other
        ' tests expect.
        Dim otra = ClsVariablesSesion.Iniciar(1, 2)
        Try
            Dim dlg = Dialogos.Abrir(New DlgTransferencias(otra))
            Ver(dlg, dlg.lklRecibidas)
            Elegir(dlg, t)
            ' the lines grouped by type, the origin shown
            Assert.Equal(2, dlg.dgvLineas.Rows.Count)
            Assert.Contains("CHEQUES", dlg.dgvLineas.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(dlg.colTipoPago.Index).Value)))
            Assert.Equal(t.vSucursalCajaOrigen, CStr(Fila(dlg, t).Cells(dlg.colTransOrigen.Index).Value))
            Assert.True(dlg.btnConfirmar.Enabled)
            ' Yes confirms the receipt, and OK dismisses the notice.
            Using d As New Dialogos(DialogResult.Yes, DialogResult.OK)
                dlg.btnConfirmar.PerformClick()
                Assert.Contains("La operación se ha realizado con éxito.", d.Mensajes)
            End Using
            ' it leaves the pending list; shown with the confirmed ones after a new search
            Assert.Null(Fila(dlg, t))
            ' Marking the confirmed link visited makes the next search through lklRecibidas list
            ' confirmed transfers too. Without it, Fila gives Nothing and Elegir fails.
            dlg.lklConfirmadas.LinkVisited = True
            Ver(dlg, dlg.lklRecibidas)
            Elegir(dlg, t)
            ' reprint and the entry report (F12)
            dlg.btnImprimir.PerformClick()
            ' Last picks the report form just opened by the reprint.
            Dim rpt = Application.OpenForms.Cast(Of Form).Last(Function(x) x.Name = "FrmConsultaReports")
            Assert.Contains("Transferencia Nro: " & t.v_nro_transferencia, Buscar(Of TextBox)(rpt).Text)
            Assert.Contains("Registró: ADMINISTRADOR   Recibió: ADMINISTRADOR", Buscar(Of TextBox)(rpt).Text)
            CerrarReportes()
            dlg.Close()
        Finally
            ClsVariablesSesion.Iniciar(1, 1)
        End Try

        t.Refresh()
        Assert.Equal(1, t.usuario_recibio)
        FrmTransferenciaTests.Balancea(t.proceso_recibido_id)
        Assert.Equal(cajaDestino + 800, FrmTransferenciaTests.Saldo(11101, 2))
        Assert.Equal(chequesDestino + 750, FrmTransferenciaTests.Saldo(11104, 2))
        ' The bridge account loses 800 + 750 = 1550, while branch 2 gains each amount in its own
        ' account.
        Assert.Equal(puente - 1550, FrmTransferenciaTests.Saldo(11501, 1))
        ' the cheque came into the receiving branch, tied to its entry
        chq.lstChequeMovimiento = Nothing
        Dim ultimo = chq.vUltimoMovimiento
        Assert.Equal("INGRESO", ultimo.Movimiento_estado.nombre)
        Assert.Equal(2, ultimo.sucursal_id)
        Assert.Equal(11104, ultimo.LibroDiario.cuenta_id)
    End Sub

    <Fact>
    Public Sub AceptarSeleccionadasRecibeCadaUna()
        FrmTransferenciaTests.IngresarEfectivo(1, 1000)
        ' Two cash-only transfers, of 100 and 200.
        Dim t1 = FrmTransferenciaTests.Enviar(Sesion, "100", "")
        Dim t2 = FrmTransferenciaTests.Enviar(Sesion, "200", "")

        Dim otra = ClsVariablesSesion.Iniciar(1, 2)
        Try
            Dim dlg = Dialogos.Abrir(New DlgTransferencias(otra))
            Ver(dlg, dlg.lklRecibidas)
            Assert.True(dlg.btnAceptarSeleccionadas.Visible)
            ' none checked: nothing is received
            Using d As New Dialogos(DialogResult.OK)
                dlg.btnAceptarSeleccionadas.PerformClick()
                ' With no row checked, only this message appears and one OK answers it.
                Assert.Equal("Seleccione al menos una transferencia para aceptar.", d.Mensajes.Single())
            End Using
            For Each t In {t1, t2}
                ' Checking colCheck on both rows is what selects them for the bulk accept.
                Fila(dlg, t).Cells(dlg.colCheck.Index).Value = True
            Next
            Using d As New Dialogos(DialogResult.Yes, DialogResult.OK)
                dlg.btnAceptarSeleccionadas.PerformClick()
                ' StartsWith is used because more text may follow the count.
                Assert.StartsWith("2 transferencia(s) recibida(s) con éxito.", d.Mensajes.Last())
            End Using
            Assert.Null(Fila(dlg, t1))
            Assert.Null(Fila(dlg, t2))
            dlg.Close()
        Finally
            ClsVariablesSesion.Iniciar(1, 1)
        End Try
        For Each t In {t1, t2}
            t.Refresh()
            Assert.Equal(1, t.usuario_recibio)
            ' Each receipt must leave a balanced entry under its own process.
            FrmTransferenciaTests.Balancea(t.proceso_recibido_id)
        Next
    End Sub

    <Fact>
    Public Sub RecibirLaUltimaYVolverABuscar()
        FrmTransferenciaTests.IngresarEfectivo(1, 1000)
        Dim t1 = FrmTransferenciaTests.Enviar(Sesion, "110", "")
        Dim t2 = FrmTransferenciaTests.Enviar(Sesion, "120", "")

        Dim otra = ClsVariablesSesion.Iniciar(1, 2)
        Try
            Dim dlg = Dialogos.Abrir(New DlgTransferencias(otra))
            Ver(dlg, dlg.lklRecibidas)
            ' t2, sent last, is made current before it is confirmed.
            Elegir(dlg, t2)
            Using d As New Dialogos(DialogResult.Yes, DialogResult.OK)
                dlg.btnConfirmar.PerformClick()
            End Using
            ' searching again lists a shorter list while the last row was current
            Ver(dlg, dlg.lklRecibidas)
            Assert.NotNull(Fila(dlg, t1))
            Assert.Null(Fila(dlg, t2))
            dlg.Close()
        Finally
            ClsVariablesSesion.Iniciar(1, 1)
        End Try
    End Sub

    <Fact>
    Public Sub EliminarUnaPendienteDevuelveElCheque()
        FrmTransferenciaTests.IngresarEfectivo(1, 500)
        Dim chq = FrmTransferenciaTests.ChequeEnCartera("T-8201", 300)
        ' The transfer also carries a dollar note, which writes one note movement under its
        ' process.
        Dim t = FrmTransferenciaTests.Enviar(Sesion, "250", "T-8201", billete:=Unico("US").Replace(" ", ""))
        Dim caja = FrmTransferenciaTests.Saldo(11101, 1)
        Assert.Equal(CLng(1), Valor("SELECT COUNT(*) FROM billete_movimiento WHERE proceso_id = @p0", t.proceso_id))

        ' The sending branch's own session opens the dialog, where the pending transfer can be
        ' deleted.
        Dim dlg = Dialogos.Abrir(New DlgTransferencias(Sesion))
        Elegir(dlg, t)
        Assert.True(dlg.btnEliminar.Enabled)
        ' Only OK is queued; it answers the first window that opens, and the next assertion looks
        ' for the success text among the collected messages.
        Using d As New Dialogos(DialogResult.OK)
            dlg.btnEliminar.PerformClick()
            Assert.Contains("La operación se ha realizado con éxito.", d.Mensajes)
        End Using
        dlg.Close()

        Assert.Equal(CLng(0), Valor("SELECT COUNT(*) FROM transferencia WHERE id = @p0", t.id))
        Assert.Equal(CLng(0), Valor("SELECT COUNT(*) FROM transferencia_linea WHERE transferencia_id = @p0", t.id))
        Assert.Equal(CLng(0), Valor("SELECT COUNT(*) FROM libro_diario WHERE proceso_id = @p0", t.proceso_id))
        Assert.Equal(CLng(0), Valor("SELECT COUNT(*) FROM billete_movimiento WHERE proceso_id = @p0", t.proceso_id))
        ' Deleting the transfer writes one log row that names its number.
        Assert.Equal(CLng(1), Valor("SELECT COUNT(*) FROM log WHERE accion = 'ELIMINAR TRANSFERENCIA' AND observacion = @p0", "Transferencia: " & t.v_nro_transferencia))
        ' The 250 in cash goes back to branch 1's cash account.
        Assert.Equal(caja + 250, FrmTransferenciaTests.Saldo(11101, 1))
        chq.lstChequeMovimiento = Nothing
        ' The movements are cleared so the cheque's state is read again; it is back in the
        ' portfolio.
        Assert.True(chq.vEnCartera)
    End Sub
End Class
