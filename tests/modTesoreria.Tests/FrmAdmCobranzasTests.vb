Imports modEntities
Imports Xunit

Public Class FrmAdmCobranzasTests
    Inherits Base

    Private Function Abrir(cli As cliente, Optional sucursal_id As Integer = 1) As FrmAdmCobranzas
        Dim frm = Dialogos.Abrir(New FrmAdmCobranzas(cli, "", False))
        frm.cbxSucursal.SelectedValue = sucursal_id
        frm.btnBuscarRecibo.PerformClick()
        If frm.dgvRecibos.Rows.Count > 0 Then frm.dgvRecibos.CurrentCell = frm.dgvRecibos.Rows(0).Cells(0)
        Return frm
    End Function

    Friend Shared Function Ingresar(texto As String) As Action(Of Form)
        Return Sub(f)
                   Buscar(Of TextBox)(f).Text = texto
                   Buscar(Of Button)(f, "Aceptar").PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub AnularUnReciboRevierteSuAsiento()
        ' A 5000 invoice settled by a new receipt: the collection entry balances and instalment 1
        ' owes nothing, which is the state the void has to undo.
        Dim cli = ClienteConFactura(5000)
        Dim r = ReciboNuevo(cli)
        Assert.True(AsientoCobranzaBalanceado(r.proceso_id))
        Assert.Equal(0D, DeudaCuota(cli, 1))
        Dim frm = Abrir(cli)
        Assert.Equal(1, frm.dgvRecibos.Rows.Count)
        ' With the register control on, without an open register nothing is voided.
        ControlDeCaja(True)
        Dim op As caja_operacion
        Try
            ' Closing every open shift first is what makes the first void attempt meet no open
            ' register while the control is on.
            CerrarTurnosAbiertos()
            ' Three answers are queued for the first click; only the last captured message is
            ' checked, and the query after the block confirms anulado is still 0.
            Using d As New Dialogos(DialogResult.OK, DialogResult.Cancel, DialogResult.OK)
                frm.btnAnularRecibo.PerformClick()
                Assert.Contains("No hay una caja abierta", d.Mensajes.Last())
            End Using
            Assert.Equal(0, CInt(Valor("SELECT anulado FROM recibo WHERE id = @p0", r.id)))
            ' With a shift open the second attempt goes through; its operation id is compared
            ' later with the caja_operacion_id of the reversing proceso.
            op = AbrirTurno()
            ' The current cell is set again so the second click targets the same receipt as the
            ' first.
            frm.dgvRecibos.CurrentCell = frm.dgvRecibos.Rows(0).Cells(0)
            Using d As New Dialogos(DialogResult.OK, DialogResult.OK)
                frm.btnAnularRecibo.PerformClick()
                Assert.Contains("Recibo anulado con exito", d.Mensajes.Last())
            End Using
        Finally
            ' The Finally turns the register control off even when an assertion inside fails, so
            ' the tests that follow run without it.
            ControlDeCaja(False)
        End Try
        ' After voiding, anulado holds the id of the reversing proceso rather than a plain flag:
        ' it is non-zero, it balances as an entry of its own, and the queries below use it as a
        ' proceso id.
        Dim anulado = CInt(Valor("SELECT anulado FROM recibo WHERE id = @p0", r.id))
        Assert.NotEqual(0, anulado)
        Assert.True(AsientoCobranzaBalanceado(anulado))
        ' Summed over the original and the reversing entry, account 11101 nets to zero, and
        ' instalment 1 owes the full 5000 again.
        Assert.Equal(0D, CDec(Valor("SELECT SUM(debe - haber) FROM libro_diario WHERE proceso_id IN (@p0, @p1) AND cuenta_id = 11101", r.proceso_id, anulado)))
        Assert.Equal(5000D, DeudaCuota(cli, 1))
        Assert.Equal(op.id, CInt(Valor("SELECT caja_operacion_id FROM proceso WHERE id = @p0", anulado)))
        ' Closes the shift opened above so no open shift is left for other tests.
        CerrarTurnosAbiertos()
        frm.Close()
    End Sub

    <Fact>
    Public Sub UnReciboDeOtraSucursalNoSeAnula()
        Dim cli = ClienteConFactura(5000)
        ' The receipt is registered in branch 2, and the screen is opened with sucursal_id 0; the
        ' row count shows the search still lists it.
        Dim r = ReciboNuevo(cli, sucursal_id:=2)
        Dim frm = Abrir(cli, 0)
        Assert.Equal(1, frm.dgvRecibos.Rows.Count)
        ' Showing the context menu over the grid raises its Opening event, where the enabled state
        ' of the items is set: voiding is off for a receipt of another branch while reprinting
        ' stays on.
        frm.cmsRecibos.Show(frm.dgvRecibos, New Point(5, 5))
        Assert.False(frm.btnAnularRecibo.Enabled)
        Assert.True(frm.ReImprimirReciboToolStripMenuItem.Enabled)
        frm.cmsRecibos.Close()
        ' The database confirms the receipt was not voided.
        Assert.Equal(0, CInt(Valor("SELECT anulado FROM recibo WHERE id = @p0", r.id)))
        frm.Close()
    End Sub

    <Fact>
    Public Sub ModificarNroYFechaYEliminarUnRecibo()
        Dim cli = ClienteConFactura(4000)
        Dim r = ReciboNuevo(cli)
        Dim frm = Abrir(cli)
        ' "12-3" is refused: exactly one message is captured, the invalid-number notice, and the
        ' OK answers it.
        Using d As New Dialogos(Ingresar("12-3"), DialogResult.OK)
            frm.btnModificarNroRecibo.PerformClick()
            Assert.Contains("Ingrese un numero de recibo válido", d.Mensajes.Single())
        End Using
        ' Builds "0001-" followed by 90000000 plus the receipt id, e.g. id 15 gives
        ' "0001-90000015", so the number differs for each receipt id.
        Dim nro = "0001-" & (90000000 + r.id).ToString()
        Using New Dialogos(Ingresar(nro), DialogResult.OK)
            frm.btnModificarNroRecibo.PerformClick()
        End Using
        ' The new number is written both to the receipt and to the comprobante of its journal
        ' lines.
        Assert.Equal(nro, Valor("SELECT nro_recibo FROM recibo WHERE id = @p0", r.id))
        Assert.NotEqual(0, CInt(Valor("SELECT COUNT(*) FROM libro_diario WHERE proceso_id = @p0 AND comprobante = @p1", r.proceso_id, nro)))

        frm.dgvRecibos.CurrentCell = frm.dgvRecibos.Rows(0).Cells(0)
        ' The date prompt is given a date three days back; only the date part of the stored
        ' fechahora is compared.
        Dim fecha = Date.Today.AddDays(-3)
        Using New Dialogos(New Action(Of Form)(Sub(f)
                                                     Buscar(Of DateTimePicker)(f).Value = fecha
                                                     Buscar(Of Button)(f, "Aceptar").PerformClick()
                                                 End Sub), DialogResult.OK)
            frm.btnModificarFechaRecibo.PerformClick()
        End Using
        Assert.Equal(fecha, CDate(Valor("SELECT fechahora FROM recibo WHERE id = @p0", r.id)).Date)

        ' A new collector: Usuario still names who registered the receipt.
        frm.dgvRecibos.CurrentCell = frm.dgvRecibos.Rows(0).Cells(0)
        ' The collector is chosen by exact text in the prompt's combo box; the result is read from
        ' the grid's Cobrador column.
        Using New Dialogos(New Action(Of Form)(Sub(f)
                                                     Dim cbx = Buscar(Of ComboBox)(f)
                                                     cbx.SelectedIndex = cbx.FindStringExact("CAJERO JUAN")
                                                     Buscar(Of Button)(f, "Aceptar").PerformClick()
                                                 End Sub), DialogResult.OK)
            frm.btnModificarCobradorRecibo.PerformClick()
        End Using
        Assert.Equal("CAJERO JUAN", frm.dgvRecibos.Rows(0).Cells(frm.colCobrador.Index).Value)
        Assert.Equal("ADMINISTRADOR", frm.dgvRecibos.Rows(0).Cells(frm.DataGridViewTextBoxColumn20.Index).Value)

        frm.dgvRecibos.CurrentCell = frm.dgvRecibos.Rows(0).Cells(0)
        ' Yes confirms the deletion and OK answers the prompt that follows.
        Using New Dialogos(DialogResult.Yes, DialogResult.OK)
            frm.btnEliminarRecibo.PerformClick()
        End Using
        ' Deleting removes the receipt row and every journal line of its proceso, and instalment 1
        ' owes the full 4000 again.
        Assert.Null(Valor("SELECT id FROM recibo WHERE id = @p0", r.id))
        Assert.Equal(0, CInt(Valor("SELECT COUNT(*) FROM libro_diario WHERE proceso_id = @p0", r.proceso_id)))
        Assert.Equal(4000D, DeudaCuota(cli, 1))
        frm.Close()
    End Sub

    <Fact>
    Public Sub ConciliarUnReciboDePrueba()
        Dim cli = ClienteConFactura(2500)
        ' With conciliado:=False the receipt is a test receipt numbered under "0002-".
        Dim r = ReciboNuevo(cli, conciliado:=False)
        Assert.StartsWith("0002-", r.nro_recibo)
        Dim frm = Abrir(cli)
        ' The click goes after the tick, so the confirmation it asks opens in the dialog's own loop.
        Using d As New Dialogos(New Action(Of Form)(Sub(f) f.BeginInvoke(New Action(AddressOf CType(f, FrmConciliarReciboPrueba).btnAceptar.PerformClick))),
                                DialogResult.Yes)
            frm.btnConciliarRecibo.PerformClick()
            ' Exactly one message is captured during the conciliation, the one answered Yes.
            Assert.Single(d.Mensajes)
        End Using
        ' Reloaded from the database: conciliation marks the receipt conciliado, moves it to
        ' pto_vta_id 1101 and renumbers it under "0001-".
        Dim rec = recibo.FillById(r.id, Sesion.getConn)
        Assert.True(rec.conciliado)
        Assert.Equal(1101, rec.pto_vta_id)
        Assert.StartsWith("0001-", rec.nro_recibo)
        ' The log observacion ends with the new number, which is why the LIKE pattern has only a
        ' leading %.
        Assert.NotNull(Valor("SELECT id FROM log WHERE accion = 'CONCILIAR RECIBO PRUEBA' AND observacion LIKE @p0", "%" & rec.nro_recibo))
        Assert.True(AsientoCobranzaBalanceado(r.proceso_id))
        ' The re-posted entry still settles the instalment: same voucher, instalment and branch.
        Assert.Equal("A 0001-" & cli.id.ToString("00000000"),
                     Valor("SELECT comprobante FROM libro_diario WHERE proceso_id = @p0 AND cuenta_id = 11201 AND cuota = 1 AND sucursal_id = 1", r.proceso_id))
        Assert.Equal(0D, DeudaCuota(cli, 1))
        frm.Close()
    End Sub

    <Fact>
    Public Sub ImprimirEnviarPorMailYNuevoRecibo()
        Dim cli = ClienteConFactura(1500)
        ReciboNuevo(cli)
        ' A mail folder unique to this customer, deleted first so the Single() below can only find
        ' the message sent by this test.
        Dim carpeta = IO.Path.Combine(IO.Path.GetTempPath(), "correo_" & cli.id)
        If IO.Directory.Exists(carpeta) Then IO.Directory.Delete(carpeta, True)
        parametro.GetValor("CARPETA CORREO SALIENTE", carpeta, "")
        ' The UPDATE sets the parameter to this folder whatever value it held before.
        Valor("UPDATE parametro SET valor = @p0 WHERE nombre = 'CARPETA CORREO SALIENTE'", carpeta)
        Dim frm = Abrir(cli)
        frm.ReImprimirReciboToolStripMenuItem.PerformClick()
        ' The reprint opens a report form; the last open one is taken as the one just shown.
        Dim rep = Application.OpenForms.OfType(Of modReportes.FrmConsultaReports).Last()
        Assert.Equal(2, rep.ReportViewer1.dgvDatos.Rows.Count)
        Assert.Contains(cli.ApeyNom, rep.ReportViewer1.txtEncabezado.Text)
        Assert.Contains("Cobrador: ADMINISTRADOR", rep.ReportViewer1.txtEncabezado.Text)
        rep.Close()

        ' Yes confirms the send, which leaves one folder under carpeta holding mensaje.txt and the
        ' receipt as rptReciboDetallado.pdf.
        Using New Dialogos(DialogResult.Yes)
            frm.btnEnviarPorMailRecibo.PerformClick()
        End Using
        Dim enviado = IO.Directory.GetDirectories(carpeta).Single()
        Assert.Contains("Para: cliente@example.com", IO.File.ReadAllText(IO.Path.Combine(enviado, "mensaje.txt")))
        ' A PDF file begins with the "%PDF" header, so this checks the attachment is a PDF and not
        ' empty text.
        Assert.StartsWith("%PDF", IO.File.ReadAllText(IO.Path.Combine(enviado, "rptReciboDetallado.pdf")))

        Dim abierto As Form = Nothing
        ' The handler records which form opened and cancels it, so the test only checks that Nuevo
        ' opens FrmCobranzas.
        Using New Dialogos(New Action(Of Form)(Sub(f)
                                                     abierto = f
                                                     CType(f, FrmCobranzas).btnCancelar.PerformClick()
                                                 End Sub))
            frm.btnNuevoRecibo.PerformClick()
        End Using
        Assert.IsType(Of FrmCobranzas)(abierto)
        frm.Close()
    End Sub
End Class
