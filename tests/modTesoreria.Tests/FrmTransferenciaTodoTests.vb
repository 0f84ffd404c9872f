Imports modEntities
Imports Xunit

Public Class FrmTransferenciaTodoTests
    Inherits Base

    ''' <summary>The form as FrmCierreCaja's partial transfer opens it, on a shift with that cash.</summary>
    Friend Shared Function Abrir(efectivo As Decimal, ByRef op As caja_operacion) As FrmTransferenciaTodo
        op = AbrirTurno()
        IngresarEfectivo(op, efectivo)
        Return Dialogos.Abrir(New FrmTransferenciaTodo(True, True, True, True, True, False, True))
    End Function

    Friend Shared Function LineaPesos(frm As FrmTransferenciaTodo) As transferencia_linea
        Return frm.dgvEfectivo.Rows.Cast(Of DataGridViewRow).Select(Function(r) CType(r.DataBoundItem, transferencia_linea)).First(Function(t) t.cuenta_id = 11101)
    End Function

    Private Function SaldoCaja(op As caja_operacion) As Decimal
        Return libro_diario.FillListSaldosEfectivo(Sesion.getConn, 1, op.caja_id).Where(Function(l) l.cuenta_id = 11101).Sum(Function(l) l.debe - l.haber)
    End Function

    <Fact>
    Public Sub TransferirEfectivoAOtraSucursalConAsientosBalanceados()
        Dim op As caja_operacion = Nothing
        Dim frm = Abrir(10000, op)
        Dim linea = LineaPesos(frm)
        Assert.Equal(10000D, linea.v_saldo)
        linea.importe = 4000
        frm.cbxDestino.SelectedValue = 2
        frm.cbxCajaDestino.SelectedValue = 703
        Using d As New Dialogos(DialogResult.Yes, DialogResult.OK)
            frm.btoAceptar.PerformClick()
            Assert.Contains("SUCURSAL NORTE", d.Mensajes.First())
        End Using
        Dim t = transferencia.FillById(CInt(Valor("SELECT MAX(id) FROM transferencia WHERE sucursal_origen = 1 AND sucursal_destino = 2 AND caja_destino_id = 703")), Sesion.getConn)
        Assert.Equal(4000D, t.lst_TransferenciaLinea.Where(Function(l) l.cuenta_id = 11101).Sum(Function(l) l.importe))
        Assert.True(AsientosBalanceados({t.proceso_id}))
        Assert.Equal(6000D, SaldoCaja(op))
        Assert.Equal(4000D, CDec(Valor("SELECT importe FROM caja_forma_pago WHERE caja_operacion_id = @p0 AND tipo = 'TRANSFERENCIA'", op.id)))
        CerrarTurnosAbiertos()
    End Sub

    <Fact>
    Public Sub SinDestinoNoSeTransfiere()
        Dim op As caja_operacion = Nothing
        Dim frm = Abrir(3000, op)
        Dim antes = CLng(Valor("SELECT COUNT(*) FROM transferencia"))
        LineaPesos(frm).importe = 1000
        frm.btoAceptar.PerformClick()
        ' Under Mono ValidateChildren stops at the first control that cancels: the destination register.
        Assert.Equal("Indique el dato", frm.erpError.GetError(frm.cbxCajaDestino))
        Assert.Equal(antes, CLng(Valor("SELECT COUNT(*) FROM transferencia")))
        frm.Close()
        CerrarTurnosAbiertos()
    End Sub
End Class
