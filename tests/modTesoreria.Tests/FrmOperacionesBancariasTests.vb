Imports modEntities
Imports Xunit

''' <summary>
''' The tests reprint, show the entry of, and delete bank operations through
''' FrmOperacionesBancarias. Each checks the ledger, the log and the transfer cartera after the
''' change.
''' </summary>
Public Class FrmOperacionesBancariasTests
    Inherits Base

    ''' <summary>A cash deposit saved as FrmBancoOperacion saves it.</summary>
    Private Function Deposito(bsc As banco_sucursal_cuenta, importe As Decimal, ref As String) As banco_operacion
        ' Opening cash equal to the amount gives the deposit funds to take from account 11101.
        Apertura(11101, 1, importe)
        Dim cls As New ClsBancoOperacion
        With cls.BancoOperacion
            .tipo = "DEPOSITO"
            .nro_referencia = ref
            .fechahora = ClsMain.FechaHora
            ' 1/1/1900 is the date used when there is no deferred date.
            .fecha_diferida = #1/1/1900#
            .importe = importe
            .usuario_realiza_id = 1
            .cuenta_id = 11101
            .banco_sucursal_cuenta_destino_id = bsc.id
        End With
        cls.IniciarTrn()
        cls.PersistirBancoOperacion()
        cls.gettrn.Commit()
        Return cls.BancoOperacion
    End Function

    Private Shared Function Abrir(bo As banco_operacion) As FrmOperacionesBancarias
        Dim frm = Dialogos.Abrir(New FrmOperacionesBancarias())
        ' Single throws unless the operation is listed exactly once, and its row is made current
        ' for the buttons.
        Dim fila = frm.dgvBancoOp.Rows.Cast(Of DataGridViewRow).Single(Function(r) CType(r.DataBoundItem, banco_operacion).id = bo.id)
        frm.dgvBancoOp.CurrentCell = fila.Cells(0)
        Return frm
    End Function

    <Fact>
    Public Sub ReimprimeMuestraElAsientoYEliminaUnaOperacion()
        Dim bsc = CuentaBancaria(1)
        ' A unique reference lets the report header and the log search match only this operation.
        Dim ref = Unico("OP")
        Dim bo = Deposito(bsc, 900, ref)
        Dim frm = Abrir(bo)
        frm.btnImprimir.PerformClick()
        Assert.Contains(CerrarReportes().Encabezado, Function(l) l.Contains(ref))
        ' F12: the journal entry of the operation.
        GetType(FrmOperacionesBancarias).GetMethod("dgvGrillas_KeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(frm, {frm.dgvBancoOp, New KeyEventArgs(Keys.F12)})
        ' The entry has two lines, one per side.
        Dim asiento = CType(CerrarReportes().DataSource, IList)
        Assert.Equal(2, asiento.Count)

        ' Yes confirms the deletion and OK closes the message that follows.
        Using New Dialogos(DialogResult.Yes, DialogResult.OK)
            frm.btnEliminar.PerformClick()
        End Using
        Assert.Null(Valor("SELECT id FROM banco_operacion WHERE id = @p0", bo.id))
        ' The proceso and its journal lines go with the operation, bringing the bank account back
        ' to 0.
        Assert.Null(Valor("SELECT id FROM proceso WHERE id = @p0", bo.proceso_id))
        Assert.Equal(0L, Valor("SELECT COUNT(*) FROM libro_diario WHERE proceso_id = @p0", bo.proceso_id))
        Assert.Equal(0D, Saldo(bsc.cuenta_id))
        ' The deletion is logged with the reference in its observation.
        Assert.NotNull(Valor("SELECT id FROM log WHERE accion = 'ELIMINACION OPERACION BANCARIA' AND observacion LIKE @p0", "%" & ref & "%"))
        Assert.DoesNotContain(frm.dgvBancoOp.Rows.Cast(Of DataGridViewRow), Function(r) CType(r.DataBoundItem, banco_operacion).id = bo.id)
        frm.Close()
    End Sub

    <Fact>
    Public Sub UnaOperacionConciliadaNoSeElimina()
        Dim bsc = CuentaBancaria(1)
        Dim bo = Deposito(bsc, 400, Unico("CONC"))
        ' This is the deposit's line on the bank account; the next insert marks it reconciled.
        Dim ld = CInt(Valor("SELECT id FROM libro_diario WHERE proceso_id = @p0 AND cuenta_id = @p1", bo.proceso_id, bsc.cuenta_id))
        Valor("INSERT INTO banco_conciliacion (libro_diario_id, banco_conciliado, usuario_id) VALUES (@p0, NOW(), 1)", ld)
        Dim frm = Abrir(bo)
        Using d As New Dialogos(DialogResult.Yes, DialogResult.OK)
            frm.btnEliminar.PerformClick()
            ' The last message explains the refusal, and the operation and its 400 stay.
            Assert.Contains("conciliada", d.Mensajes.Last())
        End Using
        Assert.NotNull(Valor("SELECT id FROM banco_operacion WHERE id = @p0", bo.id))
        Assert.Equal(400D, Saldo(bsc.cuenta_id))
        frm.Close()
    End Sub

    ''' <summary>Deleting a transfer-to-render operation gives the transfer back to the cartera.</summary>
    <Fact>
    Public Sub EliminarUnaTransferenciaARendirLaDevuelveALaCartera()
        Dim bsc = CuentaBancaria(1)
        CuentaACobrar(bsc)
        ' A pending transfer of 300 is created into the bank account, and the operation below
        ' carries it as its only comprobante.
        Dim pc = TransferenciaARendir(bsc, 300)
        Dim cls As New ClsBancoOperacion
        With cls.BancoOperacion
            .tipo = "TRANSFERENCIA A RENDIR"
            .nro_referencia = pc.nro_referencia
            .fechahora = ClsMain.FechaHora
            .fecha_diferida = #1/1/1900#
            .importe = 300
            .usuario_realiza_id = 1
            .lst_BancoOperacionComprobante.Add(New banco_operacion_comprobante With {.pago_cuenta_id = pc.id, .Pago_cuenta = pc})
        End With
        cls.IniciarTrn()
        cls.PersistirBancoOperacion()
        cls.gettrn.Commit()
        ' Once persisted, the transfer is no longer in the branch's cartera.
        Assert.False(pago_cuenta.FillById(pc.id, Sesion.getConn).vEnCarteraSucursal)
        Dim frm = Abrir(cls.BancoOperacion)
        Using New Dialogos(DialogResult.Yes, DialogResult.OK)
            frm.btnEliminar.PerformClick()
        End Using
        Assert.Null(Valor("SELECT id FROM banco_operacion WHERE id = @p0", cls.BancoOperacion.id))
        ' Deletion removes the comprobante link and puts the transfer back in the cartera,
        ' bringing the bank balance to 0.
        Assert.Equal(0L, Valor("SELECT COUNT(*) FROM banco_operacion_comprobante WHERE pago_cuenta_id = @p0", pc.id))
        Assert.True(pago_cuenta.FillById(pc.id, Sesion.getConn).vEnCarteraSucursal)
        Assert.Equal(0D, Saldo(bsc.cuenta_id))
        frm.Close()
    End Sub
End Class
