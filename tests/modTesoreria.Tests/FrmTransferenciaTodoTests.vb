Imports modEntities
Imports Xunit

''' <summary>
''' Each test opens a shift, books cash into it, drives FrmTransferenciaTodo and checks the stored
''' lines, the journal balance and the register's payment rows.
''' </summary>
Public Class FrmTransferenciaTodoTests
    Inherits Base
    Implements IDisposable

    ''' <summary>These jobs run under register control.</summary>
    Public Sub New()
        ' xUnit builds a new instance for each test and disposes it afterwards. Register control
        ' is therefore on during every test here and turned off after it.
        ControlDeCaja(True)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ControlDeCaja(False)
    End Sub

    ''' <summary>The form as FrmCierreCaja's partial transfer opens it, on a shift with that cash.</summary>
    Friend Shared Function Abrir(efectivo As Decimal, ByRef op As caja_operacion) As FrmTransferenciaTodo
        ' op is ByRef so the caller keeps the opened shift for its later balance and payment-row
        ' checks.
        op = AbrirTurno()
        IngresarEfectivo(op, efectivo)
        Return Dialogos.Abrir(New FrmTransferenciaTodo(True, True, True, True, True, False, True))
    End Function

    Friend Shared Function LineaPesos(frm As FrmTransferenciaTodo) As transferencia_linea
        ' First throws if the grid has no 11101 line, so a form that lost its peso cash row fails
        ' here.
        Return frm.dgvEfectivo.Rows.Cast(Of DataGridViewRow).Select(Function(r) CType(r.DataBoundItem, transferencia_linea)).First(Function(t) t.cuenta_id = 11101)
    End Function

    Private Function SaldoCaja(op As caja_operacion) As Decimal
        ' Adds debe - haber over the cash balance rows of the shift's register for account 11101.
        ' For example, 10000 in and 4000 sent out gives 6000.
        Return libro_diario.FillListSaldosEfectivo(Sesion.getConn, 1, op.caja_id).Where(Function(l) l.cuenta_id = 11101).Sum(Function(l) l.debe - l.haber)
    End Function

    <Fact>
    Public Sub TransferirEfectivoAOtraSucursalConAsientosBalanceados()
        Dim op As caja_operacion = Nothing
        Dim frm = Abrir(10000, op)
        Dim linea = LineaPesos(frm)
        Assert.Equal(10000D, linea.v_saldo)
        ' The amount is set on the bound line object, not typed into the grid cell.
        linea.importe = 4000
        frm.cbxDestino.SelectedValue = 2
        ' Both the destination branch and the destination register are set. When the register is
        ' missing, the form refuses to save, as the next test shows.
        frm.cbxCajaDestino.SelectedValue = 703
        Using d As New Dialogos(DialogResult.Yes, DialogResult.OK)
            frm.btoAceptar.PerformClick()
            ' The first message carries the destination branch's name.
            Assert.Contains("SUCURSAL NORTE", d.Mensajes.First())
        End Using
        ' MAX(id) with origin, destination and register filters picks the transfer this test just
        ' saved.
        Dim t = transferencia.FillById(CInt(Valor("SELECT MAX(id) FROM transferencia WHERE sucursal_origen = 1 AND sucursal_destino = 2 AND caja_destino_id = 703")), Sesion.getConn)
        Assert.Equal(4000D, t.lst_TransferenciaLinea.Where(Function(l) l.cuenta_id = 11101).Sum(Function(l) l.importe))
        ' The register's unreconciled cash covers it: the line stays unreconciled.
        Assert.False(t.lst_TransferenciaLinea.Single(Function(l) l.cuenta_id = 11101).conciliado)
        Assert.True(AsientosBalanceados({t.proceso_id}))
        ' 10000 opening cash less the 4000 sent.
        Assert.Equal(6000D, SaldoCaja(op))
        ' The shift records the 4000 as a TRANSFERENCIA payment row. The next check shows that no
        ' zero-amount rows were written beside it.
        Assert.Equal(4000D, CDec(Valor("SELECT importe FROM caja_forma_pago WHERE caja_operacion_id = @p0 AND tipo = 'TRANSFERENCIA'", op.id)))
        Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM caja_forma_pago WHERE caja_operacion_id = @p0 AND importe = 0", op.id)))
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
        ' The refused save wrote no transfer.
        Assert.Equal(antes, CLng(Valor("SELECT COUNT(*) FROM transferencia")))
        frm.Close()
        CerrarTurnosAbiertos()
    End Sub
    ''' <summary>A receipt's payment of that form and amount, whose document came into the shift's register.</summary>
    Private Function PagoEnCaja(op As caja_operacion, forma_pago_id As Integer, importe As Decimal) As pago
        ' Creates a receipt and a payment of the given form and amount; the caller links the card
        ' or vale document to that payment.
        Dim r As New recibo With {.fechahora = ClsMain.FechaHora, .sucursal_id = 1, .usuario_id = 1}
        r.Insert(Sesion.getConn, Nothing)
        Dim p As New pago With {.recibo_id = r.id, .forma_pago_id = forma_pago_id, .importe = importe}
        p.Insert(Sesion.getConn, Nothing)
        Return p
    End Function

    ''' <summary>
    ''' Stamps the document's movement as an INGRESO into the shift's register. That is what makes
    ''' it eligible in the dialogs and later in cartera until transferred.
    ''' </summary>
    Private Sub Ingreso(op As caja_operacion, m As movimiento_comprobante)
        m.fechahora = ClsMain.FechaHora
        m.sucursal_id = 1
        m.usuario_id = 1
        m.caja_operacion_id = op.id
        m.movimiento_estado_id = movimiento_estado.getIdEstado("INGRESO", "INGRESO")
        m.Insert(Sesion.getConn, Nothing)
    End Sub

    <Fact>
    Public Sub TransferirUnCuponYUnValeElegidosEnSusDialogos()
        Dim op As caja_operacion = Nothing
        Dim frm = Abrir(1000, op)
        ' The random coupon number also forms the vale's number, so both can be picked out by
        ' their text in the dialogs.
        Dim cupon As New pago_tarjeta With {.pago_id = PagoEnCaja(op, 703, 800).id, .tarjeta_cobro_id = 701, .cupon = New Random().Next(100000, 999999), .cuotas = 1, .fecha = ClsMain.FechaHoy}
        cupon.Insert(Sesion.getConn, Nothing)
        Ingreso(op, New movimiento_comprobante With {.pago_tarjeta_id = cupon.id})
        Dim vale As New pago_vale With {.pago_id = PagoEnCaja(op, 704, 500).id, .entidad_id = 713, .nro_comprobante = "V-" & cupon.cupon, .cuotas = 1}
        vale.Insert(Sesion.getConn, Nothing)
        Ingreso(op, New movimiento_comprobante With {.pago_vale_id = vale.id})

        Dim elegirCupon As Action(Of Form) = Sub(f)
                                                 Dim dlg = CType(f, modTarjeta.DlgCupones)
                                                 ' First throws if the coupon is not listed, which
                                                 ' would mean its ingreso did not place it in this
                                                 ' register.
                                                 Dim fila = dlg.dgvCupones.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("Cupon").Value) = cupon.cupon)
                                                 dlg.dgvCupones.CurrentCell = fila.Cells(0)
                                                 dlg.btnAceptar.PerformClick()
                                             End Sub
        Using New Dialogos(elegirCupon)
            frm.btnBuscarCupones.PerformClick()
        End Using
        Using New Dialogos(ElegirFila(vale.nro_comprobante))
            frm.btnBuscarVales.PerformClick()
        End Using
        frm.cbxDestino.SelectedValue = 2
        frm.cbxCajaDestino.SelectedValue = 703
        Using New Dialogos(DialogResult.Yes, DialogResult.OK)
            frm.btoAceptar.PerformClick()
        End Using
        ' The transfer is found through the line that carries the coupon.
        Dim t = transferencia.FillById(CInt(Valor("SELECT transferencia_id FROM transferencia_linea WHERE pago_tarjeta_id = @p0", cupon.id)), Sesion.getConn)
        Assert.Equal(800D, t.lst_TransferenciaLinea.Single(Function(l) l.pago_tarjeta_id = cupon.id).importe)
        Assert.Equal(500D, t.lst_TransferenciaLinea.Single(Function(l) l.pago_vale_id = vale.id).importe)
        Assert.True(AsientosBalanceados({t.proceso_id}))
        ' Only the coupon's 800 is credited to account 11601, not the vale's 500.
        Assert.Equal(800D, CDec(Valor("SELECT SUM(haber) FROM libro_diario WHERE proceso_id = @p0 AND cuenta_id = 11601", t.proceso_id)))
        ' Both left the register's cartera.
        Assert.False(cupon.vEnCarteraCaja(op.caja_id))
        Assert.False(vale.vEnCarteraCaja(op.caja_id))
        CerrarTurnosAbiertos()
    End Sub
End Class
