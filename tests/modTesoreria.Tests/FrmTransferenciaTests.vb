Imports modEntities
Imports Xunit

Public Class FrmTransferenciaTests
    Inherits Base

    ''' <summary>Cash into the branch's CAJA (an entry against interest earned).</summary>
    Friend Shared Sub IngresarEfectivo(sucursal_id As Integer, importe As Decimal)
        Dim p As New proceso("INGRESO PRUEBA", "", ClsMain.FechaHoy, "")
        p.sucursal_id = sucursal_id
        p.Insert(ClsMain.Conexion(), Nothing)
        For Each l In {New libro_diario(11101, importe, 0, True, ClsMain.FechaHoy, p.id, 0, 1, True),
                       New libro_diario(41101, 0, importe, True, ClsMain.FechaHoy, p.id, 0, 1, True)}
            l.sucursal_id = sucursal_id
            l.Insert(ClsMain.Conexion(), Nothing)
        Next
    End Sub

    ''' <summary>A third-party cheque that came into the session's branch.</summary>
    Friend Shared Function ChequeEnCartera(nro As String, importe As Decimal) As cheque
        Dim c As New cheque With {.nro_cheque = nro, .importe = importe, .pertenece = "TERCERO", .banco = "BANCO PRUEBA",
                                  .titular_cuenta = "CLIENTE " & nro, .fecha_emision = ClsMain.FechaHoy, .vencimiento = ClsMain.FechaHoy.AddDays(30)}
        c.Insert(ClsMain.Conexion(), Nothing)
        Dim m As New cheque_movimiento With {.cheque_id = c.id, .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id,
                                             .movimiento_estado_id = movimiento_estado.getIdEstado("INGRESO", "INGRESO"), .fechahora = ClsMain.FechaHora.AddMinutes(-5)}
        m.Insert(ClsMain.Conexion(), Nothing)
        Return c
    End Function

    ''' <summary>A card coupon that came into the session's branch (tarjeta on account 11170).</summary>
    Friend Shared Function CuponEnCartera(cupon As Integer, importe As Decimal) As pago_tarjeta
        Dim conn = ClsMain.Conexion()
        If Valor("SELECT id FROM cuenta WHERE id = 11170") Is Nothing Then
            Dim c As New cuenta With {.id = 11170, .descripcion = "TARJETAS A COBRAR", .moneda_id = 1}
            c.Insert(conn, Nothing)
        End If
        Dim t As New tarjeta With {.nombre = "VISA PRUEBA", .tipo = "CREDITO", .activo = True, .cuenta_id = 11170}
        t.Insert(conn, Nothing)
        Dim tc As New tarjeta_cobro With {.tarjeta_id = t.id, .cuota = 1, .activo = True}
        tc.Insert(conn, Nothing)
        Dim p As New pago With {.importe = importe, .forma_pago_id = 1}
        p.Insert(conn, Nothing)
        Dim pt As New pago_tarjeta With {.pago_id = p.id, .fecha = ClsMain.FechaHoy, .cupon = cupon, .cuotas = 1, .tarjeta_cobro_id = tc.id}
        pt.Insert(conn, Nothing)
        Dim m As New movimiento_comprobante With {.pago_tarjeta_id = pt.id, .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id, .usuario_id = 1,
                                                  .movimiento_estado_id = movimiento_estado.getIdEstado("INGRESO", "INGRESO")}
        m.Insert(conn, Nothing)
        Return pt
    End Function

    Friend Shared Function Saldo(cuenta_id As Integer, sucursal_id As Integer) As Decimal
        ' In the account's own currency, as the form shows it (a currency operation also books its other side).
        Return CDec(Valor("SELECT COALESCE(SUM(debe - haber), 0) FROM libro_diario WHERE cuenta_id = @p0 AND sucursal_id = @p1" &
                          " AND moneda_id = (SELECT IF(moneda_id = 0, 1, moneda_id) FROM cuenta WHERE id = @p0)", cuenta_id, sucursal_id))
    End Function

    Friend Shared Sub Balancea(proceso_id As Integer)
        Assert.True(CLng(Valor("SELECT COUNT(*) FROM libro_diario WHERE proceso_id = @p0", proceso_id)) > 0)
        Assert.Equal(CDec(Valor("SELECT SUM(debe) FROM libro_diario WHERE proceso_id = @p0", proceso_id)),
                     CDec(Valor("SELECT SUM(haber) FROM libro_diario WHERE proceso_id = @p0", proceso_id)))
    End Sub

    ''' <summary>
    ''' Opens the form as the start does. Its Load reads the cash balances on another thread over the
    ''' program's one connection while it pumps messages: the other windows' pending paints are done first.
    ''' </summary>
    Private Shared Function Abrir(sesion As ClsVariablesSesion) As FrmTransferencia
        Application.DoEvents()
        Return Dialogos.Abrir(New FrmTransferencia(sesion))
    End Function

    Private Shared Sub Transferir(frm As FrmTransferencia, cuenta_id As Integer, importe As String)
        Dim fila = frm.dgvEfectivo.Rows.Cast(Of DataGridViewRow).First(Function(r) CType(r.DataBoundItem, transferencia_linea).cuenta_id = cuenta_id)
        frm.dgvEfectivo.CurrentCell = fila.Cells(frm.colEfImporte.Index)
        frm.dgvEfectivo.BeginEdit(True)
        frm.dgvEfectivo.EditingControl.Text = importe
        frm.dgvEfectivo.EndEdit()
    End Sub

    ''' <summary>In DlgCheque, selects the cheque of that number, then clicks Aceptar.</summary>
    Friend Shared Function ElegirCheque(nro As String) As Action(Of Form)
        Return Sub(frm) frm.BeginInvoke(New MethodInvoker(
            Sub()
                Dim dgv = Buscar(Of DataGridView)(frm)
                Dim fila = dgv.Rows.Cast(Of DataGridViewRow).Last(Function(r) CType(r.DataBoundItem, cheque).nro_cheque = nro)
                dgv.CurrentCell = fila.Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
                fila.Selected = True
                Buscar(Of Button)(frm, "Aceptar").PerformClick()
            End Sub))
    End Function

    ''' <summary>In DlgCupones, selects the coupon of that number, then clicks Aceptar.</summary>
    Private Shared Function ElegirCupon(cupon As Integer) As Action(Of Form)
        ' Deferred to the dialog's own message loop: X11 may tick the timer while the window maps.
        Return Sub(frm) frm.BeginInvoke(New MethodInvoker(
            Sub()
                Dim dgv = Buscar(Of DataGridView)(frm)
                Dim fila = dgv.Rows.Cast(Of DataGridViewRow).Last(Function(r) CInt(r.Cells("Cupon").Value) = cupon)
                dgv.CurrentCell = fila.Cells(0)
                fila.Selected = True
                Buscar(Of Button)(frm, "Aceptar").PerformClick()
            End Sub))
    End Function

    ''' <summary>Sends cash and a cheque from branch 1 to branch 2; gives the transfer.</summary>
    Friend Shared Function Enviar(sesion As ClsVariablesSesion, efectivo As String, nroCheque As String, Optional cupon As Integer = 0, Optional billete As String = "") As transferencia
        Dim frm = Abrir(sesion)
        frm.cbxDestino.SelectedValue = 2
        Transferir(frm, 11101, efectivo)
        If billete <> "" Then
            ' A 100 dollar note, typed in FrmBilletes from the line's Billetes cell.
            Transferir(frm, 11103, "100")
            Using New Dialogos(New Action(Of Form)(Sub(f)
                                                       Dim fb = CType(f, FrmBilletes)
                                                       fb.txtDenominacion.Text = "100"
                                                       fb.txtNroSerie.Text = billete
                                                       fb.btnAgregarBill.PerformClick()
                                                       fb.btnAceptar.PerformClick()
                                                   End Sub))
                FrmCierreCajaTests.Clic(frm.dgvEfectivo, frm.colEfBilletes.Index, frm.dgvEfectivo.CurrentRow.Index)
            End Using
        End If
        If nroCheque <> "" Then
            Using dlg As New Dialogos(ElegirCheque(nroCheque))
                frm.btnBuscarCheques.PerformClick()
            End Using
        End If
        If cupon <> 0 Then
            Using dlg As New Dialogos(ElegirCupon(cupon))
                frm.btnBuscarCupones.PerformClick()
            End Using
        End If
        Using dlg As New Dialogos(DialogResult.Yes, DialogResult.OK)
            frm.btoAceptar.PerformClick()
            Assert.Contains("La transferencia se ha realizado con éxito", dlg.Mensajes)
        End Using
        Assert.True(frm.IsDisposed)
        For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Name = "FrmConsultaReports").ToList
            f.Close()
        Next
        Return transferencia.FillList(ClsMain.Conexion()).Last()
    End Function

    <Fact>
    Public Sub EnviaEfectivoChequeYCuponAOtraSucursal()
        IngresarEfectivo(1, 5000)
        Dim chq = ChequeEnCartera("T-8001", 750)
        Dim cup = CuponEnCartera(55501, 120)
        Dim caja = Saldo(11101, 1)
        Dim puente = Saldo(11501, 1)
        Dim cheques = Saldo(11104, 1)

        Dim frm = Abrir(Sesion)
        Assert.Equal(caja, CDec(frm.dgvEfectivo.Rows.Cast(Of DataGridViewRow).First(Function(r) CType(r.DataBoundItem, transferencia_linea).cuenta_id = 11101).Cells(frm.colEfSaldo.Index).Value))
        frm.Close()

        Dim t = Enviar(Sesion, "1500", "T-8001", 55501)
        Assert.Equal(1, t.sucursal_origen)
        Assert.Equal(2, t.sucursal_destino)
        Assert.Equal(0, t.usuario_recibio)
        Assert.Equal(CDec(2370), t.v_total_transferencia)
        Assert.Equal(CDec(120), t.v_total_Cupones)
        Assert.Equal(3, t.lst_TransferenciaLinea.Count)
        Balancea(t.proceso_id)
        ' the values left the branch through the transfers account
        Assert.Equal(caja - 1500, Saldo(11101, 1))
        Assert.Equal(puente + 2370, Saldo(11501, 1))
        ' the coupon moved out too
        Assert.False(cup.v_EnSucursal)
        Assert.Equal(cheques - 750, Saldo(11104, 1))
        ' the cheque moved out (TRASLADO) and is no longer in cartera here
        chq.lstChequeMovimiento = Nothing
        Assert.Equal("TRASLADO", chq.vUltimoMovimiento.Movimiento_estado.nombre)
        Assert.False(chq.vEnCartera)
    End Sub

    <Fact>
    Public Sub DolaresSinBilletesNoSeEnvian()
        ' CAJA DOLARES, the branch's dollar cash account (its cash payment method is for clients)
        Dim antes = CLng(Valor("SELECT COUNT(*) FROM transferencia"))
        Dim frm = Abrir(Sesion)
        frm.cbxDestino.SelectedValue = 2
        Transferir(frm, 11103, "100")
        Dim fila = frm.dgvEfectivo.Rows.Cast(Of DataGridViewRow).First(Function(r) CType(r.DataBoundItem, transferencia_linea).cuenta_id = 11103)
        Assert.Equal("Billetes", CStr(fila.Cells(frm.colEfBilletes.Index).Value))
        Assert.Equal("Indique los billetes", fila.Cells(frm.colEfBilletes.Index).ErrorText)
        Using dlg As New Dialogos()
            frm.btoAceptar.PerformClick()
            Assert.Empty(dlg.Mensajes)
        End Using
        Assert.False(frm.IsDisposed)
        Assert.Equal(antes, CLng(Valor("SELECT COUNT(*) FROM transferencia")))
        ' Close would validate the rejected line again and stay open
        frm.Dispose()
    End Sub
End Class
