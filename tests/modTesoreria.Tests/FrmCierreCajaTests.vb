Imports modEntities
Imports Xunit

Public Class FrmCierreCajaTests
    Inherits Base
    Implements IDisposable

    ''' <summary>These jobs run under register control.</summary>
    Public Sub New()
        ' xUnit builds a new instance of the class for each test, so register control is switched
        ' on before every test and switched off in Dispose.
        ControlDeCaja(True)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ControlDeCaja(False)
    End Sub

    ''' <summary>
    ''' Works a FrmFormasPagoCaja that FrmCierreCaja opens: counts the pesos in 100 notes in the
    ''' denomination detail (FrmCajaFormaPago, the next dialog), picks the destination, then Aceptar.
    ''' </summary>
    Private Shared Function Cargar(tipo As String, importe As Decimal) As Object()
        Dim formas As Action(Of Form) =
            Sub(f)
                Dim frm = CType(f, FrmFormasPagoCaja)
                ' The form loads its cash balances in Shown, pumping messages meanwhile: work it
                ' once its own Shown (which titles it with the operation) has run.
                Dim t As New Timer With {.Interval = 50}
                AddHandler t.Tick, Sub()
                                       If frm.Text <> tipo OrElse Not Filas(frm).Any(Function(x) x.cuenta_id = 11101) Then Return
                                       ' Stopping and disposing the timer first keeps a later tick
                                       ' from working the form again while the next dialogs are
                                       ' open.
                                       t.Stop()
                                       t.Dispose()
                                       Dim fila = frm.dgvEfectivo.Rows.Cast(Of DataGridViewRow).First(Function(r) CType(r.DataBoundItem, transferencia_linea).cuenta_id = 11101)
                                       ' Clicking the denominations cell of the 11101 row opens
                                       ' FrmCajaFormaPago, which contar handles.
                                       Clic(frm.dgvEfectivo, frm.colEfDenominaciones.Index, fila.Index)
                                       If tipo = "TRANSFERENCIA" Then
                                           ' Only the transfer picks destination 2 and target
                                           ' register 703; the fondo needs no destination.
                                           frm.cbxDestino.SelectedValue = 2
                                           frm.cbxCajaDestino.SelectedValue = 703
                                       End If
                                       frm.btoAceptar.PerformClick()
                                   End Sub
                t.Start()
            End Sub
        Dim contar As Action(Of Form) =
            Sub(f)
                Dim frm = CType(f, FrmCajaFormaPago)
                For Each r As DataGridViewRow In frm.dgvDenominaciones.Rows
                    Dim d = CType(r.DataBoundItem, npJsonMonedaDenominaciones.Denominacion)
                    ' Every note goes into the 100 denomination: an importe of 5000 gives 50 notes
                    ' and 14900 gives 149, every other denomination 0. CInt rounds to even, so an
                    ' importe that isn't a multiple of 100 would not be counted exactly.
                    d.cantidad = If(d.valor = 100, CInt(importe / 100), 0)
                Next
                frm.btnAceptar.PerformClick()
            End Sub
        Return {formas, contar, DialogResult.Yes, DialogResult.OK}
    End Function

    Private Shared Function Filas(frm As FrmFormasPagoCaja) As IEnumerable(Of transferencia_linea)
        Return frm.dgvEfectivo.Rows.Cast(Of DataGridViewRow).Select(Function(r) CType(r.DataBoundItem, transferencia_linea))
    End Function

    ''' <summary>
    ''' Raises CellClick through the protected OnCellClick, with reflection, for the given column
    ''' and row indexes.
    ''' </summary>
    Friend Shared Sub Clic(dgv As DataGridView, columna As Integer, fila As Integer)
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(dgv, {New DataGridViewCellEventArgs(columna, fila)})
    End Sub

    ''' <summary>A shift with 20000 in cash, its fondo of 5000 and a closing transfer of the amount, closed from the form.</summary>
    Private Function CerrarCon(transferido As Decimal, ByRef mensajes As List(Of String)) As caja_operacion
        ' The branch's posnet lots closed (the payment jobs leave lots open).
        Valor("UPDATE lote l JOIN posnet p ON p.id = l.posnet_id SET l.fecha_cierre = NOW() WHERE p.sucursal_id = 1 AND l.fecha_cierre <= '1900-01-01'")
        ' The shift takes in 20000, 5000 of it is counted as the fondo and the transfer is counted
        ' next, so the difference is 15000 less the amount transferred: 14900 leaves 100 short,
        ' 15100 leaves 100 over and 13000 leaves 2000 short.
        Dim op = AbrirTurno()
        IngresarEfectivo(op, 20000)
        Dim frm = Dialogos.Abrir(New FrmCierreCaja())
        Using New Dialogos(Cargar("CIERRE", 5000))
            frm.btnFondoCaja.PerformClick()
        End Using
        ' The counted fondo is stored as the shift's CIERRE row.
        Assert.Equal(5000D, CDec(Valor("SELECT importe FROM caja_forma_pago WHERE caja_operacion_id = @p0 AND tipo = 'CIERRE'", op.id)))
        Using New Dialogos(Cargar("TRANSFERENCIA", transferido))
            frm.btnTransfVal.PerformClick()
        End Using
        ' Yes confirms the close and OK answers the message after it; the messages shown are
        ' returned through the ByRef list.
        Using d As New Dialogos(DialogResult.Yes, DialogResult.OK)
            frm.btnConfirmar.PerformClick()
            mensajes = d.Mensajes
        End Using
        ' Report viewers opened by the close are shut so they don't linger into later tests.
        For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Name = "FrmConsultaReports").ToList
            f.Close()
        Next
        Return op
    End Function

    Private Function Procesos(sql As String, op As caja_operacion) As List(Of Integer)
        Dim lst As New List(Of Integer)
        Using cmd As New MySql.Data.MySqlClient.MySqlCommand(sql, ClsMain.Conexion())
            cmd.Parameters.AddWithValue("@p0", op.id)
            Using r = cmd.ExecuteReader()
                While r.Read()
                    lst.Add(r.GetInt32(0))
                End While
            End Using
        End Using
        Return lst
    End Function

    <Fact>
    Public Sub UnFaltanteMenorALaToleranciaEsUnGastoDelProveedorConfigurado()
        Dim mensajes As List(Of String) = Nothing
        ' 20000 less the 5000 fondo less 14900 transferred leaves 100 short.
        Dim op = CerrarCon(14900, mensajes)
        Assert.Contains(mensajes, Function(m) m.Contains("Cerrar el Turno"))
        Assert.True(CDate(Valor("SELECT cierre FROM caja_operacion WHERE id = @p0", op.id)).Year > 1900)
        ' A shortfall is stored as a positive DIFERENCIA, an overage as a negative one, as in the
        ' next test.
        Assert.Equal(100D, CDec(Valor("SELECT SUM(importe) FROM caja_forma_pago WHERE caja_operacion_id = @p0 AND tipo = 'DIFERENCIA'", op.id)))
        ' The purchase invoice of the configured supplier, its payment order, and balanced entries.
        Dim fact = factura.FillById(CInt(Valor("SELECT MAX(id) FROM factura WHERE entidad_id = 711 AND tipo_factura = 'COMPRA'")), Sesion.getConn)
        Assert.Equal(100D, fact.lst_FacturaLinea.Sum(Function(l) l.precio * l.cantidad))
        Assert.Equal(701, fact.lst_FacturaLinea.Single().gasto_tipo_id)
        Dim opId = CInt(Valor("SELECT orden_pago_id FROM orden_pago_linea WHERE factura_id = @p0", fact.id))
        Assert.Equal(100D, CDec(Valor("SELECT SUM(importe) FROM pago_prov WHERE orden_pago_id = @p0", opId)))
        Dim procOp = CInt(Valor("SELECT proceso_id FROM orden_pago WHERE id = @p0", opId))
        ' The invoice's process and the payment order's process are each checked for balance.
        Assert.True(AsientosBalanceados({fact.proceso_id}))
        Assert.True(AsientosBalanceados({procOp}))
        ' The 100 is debited to account 52203 in the invoice's process.
        Assert.Equal(100D, CDec(Valor("SELECT SUM(debe) FROM libro_diario WHERE proceso_id = @p0 AND cuenta_id = 52203", fact.proceso_id)))
        ' The shortfall and the transfer left the register: only the fondo remains in its cash.
        Assert.Equal(5000D, libro_diario.FillListSaldosEfectivo(Sesion.getConn, 1, op.caja_id).Where(Function(l) l.cuenta_id = 11101).Sum(Function(l) l.debe - l.haber))
    End Sub

    <Fact>
    Public Sub UnSobranteEsUnaVentaAlClienteConfigurado()
        Dim mensajes As List(Of String) = Nothing
        ' 20000 less 5000 less 15100 gives 100 over, stored as a DIFERENCIA of -100.
        Dim op = CerrarCon(15100, mensajes)
        Assert.True(CDate(Valor("SELECT cierre FROM caja_operacion WHERE id = @p0", op.id)).Year > 1900)
        Assert.Equal(-100D, CDec(Valor("SELECT SUM(importe) FROM caja_forma_pago WHERE caja_operacion_id = @p0 AND tipo = 'DIFERENCIA'", op.id)))
        Dim fact = factura.FillById(CInt(Valor("SELECT MAX(id) FROM factura WHERE entidad_id = 712 AND tipo_factura = 'VENTA'")), Sesion.getConn)
        Assert.Equal(100D, fact.lst_FacturaLinea.Sum(Function(l) l.precio * l.cantidad))
        ' The sale's payments add up to the 100 over, so the whole invoice is paid.
        Assert.Equal(100D, fact.lst_Pago.Sum(Function(p) p.importe))
        Assert.True(AsientosBalanceados({fact.proceso_id}))
        ' The 100 over is credited to account 41201.
        Assert.Equal(100D, CDec(Valor("SELECT SUM(haber) FROM libro_diario WHERE proceso_id = @p0 AND cuenta_id = 41201", fact.proceso_id)))
        ' Booked under the invoice's own comprobante, which its receipts credit.
        Assert.Equal(fact.vNroComprobanteContable, CStr(Valor("SELECT MIN(comprobante) FROM libro_diario WHERE proceso_id = @p0", fact.proceso_id)))
        Assert.Equal(5000D, libro_diario.FillListSaldosEfectivo(Sesion.getConn, 1, op.caja_id).Where(Function(l) l.cuenta_id = 11101).Sum(Function(l) l.debe - l.haber))
    End Sub

    <Fact>
    Public Sub UnFaltanteDesdeLaToleranciaEsUnAnticipoDelUsuario()
        Dim mensajes As List(Of String) = Nothing
        Dim op As caja_operacion
        ' With communications on, the order carries a communication line.
        parametro.GetValor("USA COMUNICACIONES", "0", "")
        Valor("UPDATE parametro SET valor = '1' WHERE nombre = 'USA COMUNICACIONES'")
        ' The Finally resets the parameter to 0 even if closing fails, so later tests run with
        ' communications off.
        Try
            ' 20000 less 5000 less 13000 leaves 2000 short, which per the test's name is at or
            ' above the tolerance.
            op = CerrarCon(13000, mensajes)
        Finally
            Valor("UPDATE parametro SET valor = '0' WHERE nombre = 'USA COMUNICACIONES'")
        End Try
        Assert.True(CDate(Valor("SELECT cierre FROM caja_operacion WHERE id = @p0", op.id)).Year > 1900)
        ' The order of the user's supplier (proveedor 701 of entidad 1) advances the 2000 short.
        Dim opId = CInt(Valor("SELECT MAX(id) FROM orden_pago WHERE proveedor_id = 701"))
        Assert.Equal(2000D, CDec(Valor("SELECT SUM(importe) FROM pago_prov WHERE orden_pago_id = @p0", opId)))
        ' The payment's process row posts to account 11401, which is debited the full 2000 below.
        Assert.Equal(11401, CInt(Valor("SELECT ppp.cuenta_id FROM pago_prov_proceso ppp JOIN pago_prov pp ON pp.id = ppp.pago_prov_id WHERE pp.orden_pago_id = @p0", opId)))
        Dim procOp = CInt(Valor("SELECT proceso_id FROM orden_pago WHERE id = @p0", opId))
        Assert.True(AsientosBalanceados({procOp}))
        Assert.Equal(2000D, CDec(Valor("SELECT SUM(debe) FROM libro_diario WHERE proceso_id = @p0 AND cuenta_id = 11401", procOp)))
        ' A confirmado later than 1900 means the order was confirmed within the close.
        Assert.True(CDate(Valor("SELECT confirmado FROM orden_pago WHERE id = @p0", opId)).Year > 1900)
        ' Its process bears the order's number; its communication line, the register's branch and the over-tolerance text.
        Assert.Equal(CStr(Valor("SELECT nro_orden FROM orden_pago WHERE id = @p0", opId)), CStr(Valor("SELECT comprobante FROM proceso WHERE id = @p0", procOp)))
        ' CONCAT joins the branch id and the observations with a space, so the leading 1 is the
        ' branch.
        Assert.Equal("1 Orden de Pago por Faltante de Caja Mayor a la Tolerancia", CStr(Valor("SELECT CONCAT(cl.sucursal_id, ' ', cl.observaciones) FROM orden_pago o JOIN comunicacion_linea cl ON cl.id = o.comunicacion_linea_id WHERE o.id = @p0", opId)))
    End Sub

    <Fact>
    Public Sub CerrarTarjetasCierraTodosLosLotesDePosnetAbiertos()
        ' Two open lots of a new posnet of the branch, closed straight from the form; the branch's other open lots close too, and are reopened after.
        Dim otros = CStr(Valor("SELECT GROUP_CONCAT(l.id) FROM lote l JOIN posnet p ON p.id = l.posnet_id WHERE p.sucursal_id = 1 AND l.fecha_cierre <= '1900-01-01'"))
        Dim p As New posnet With {.descripcion = "POSNET " & Guid.NewGuid.ToString("N").Substring(0, 6), .sucursal_id = 1}
        p.Insert(Sesion.getConn, Nothing)
        ' The cached posnet list is cleared after the insert, as the form configuration cache is
        ' after its JSON change, so neither is read from a copy taken before.
        ClsEnumerados.Instancia.lst_PosnetSucursal = Nothing
        Call New lote With {.posnet_id = p.id, .nro_lote = 1}.Insert(Sesion.getConn, Nothing)
        Call New lote With {.posnet_id = p.id, .nro_lote = 2}.Insert(Sesion.getConn, Nothing)
        ' The stored JSON is kept to be written back in the Finally.
        Dim json = CStr(Valor("SELECT json FROM formulario_configuracion WHERE nombre_form = 'FrmCierreCaja'"))
        ' JSON_SET turns cierre_lote_posnet_directo on in the form's configuration.
        Valor("UPDATE formulario_configuracion SET json = JSON_SET(json, '$.cierre_lote_posnet_directo', true) WHERE nombre_form = 'FrmCierreCaja'")
        ClsEnumerados.Instancia.lstFormularioConfiguracion = Nothing
        Try
            AbrirTurno()
            Dim frm = Dialogos.Abrir(New FrmCierreCaja())
            ' Yes answers the question shown before the lots are closed.
            Using New Dialogos(DialogResult.Yes)
                frm.btnCerrarTarjetas.PerformClick()
            End Using
            frm.Close()
        Finally
            ' Runs even if the form fails: it restores the JSON, clears the cache, closes the
            ' shift and reopens the other lots, leaving only the new posnet's lots closed.
            Valor("UPDATE formulario_configuracion SET json = @p0 WHERE nombre_form = 'FrmCierreCaja'", json)
            ClsEnumerados.Instancia.lstFormularioConfiguracion = Nothing
            CerrarTurnosAbiertos()
            Valor("UPDATE lote SET fecha_cierre = '1900-01-01' WHERE FIND_IN_SET(id, @p0)", otros)
        End Try
        ' Both lots of the new posnet have a fecha_cierre later than 1900, so both were closed.
        Assert.Equal(2, CInt(Valor("SELECT COUNT(*) FROM lote WHERE posnet_id = @p0 AND fecha_cierre > '1900-01-01'", p.id)))
    End Sub

    <Fact>
    Public Sub SinFondoDeCajaNoSeCierraSinAutorizacion()
        Dim op = AbrirTurno()
        ' Cash is taken in but no fondo is counted, which is what blocks the close.
        IngresarEfectivo(op, 1000)
        Dim frm = Dialogos.Abrir(New FrmCierreCaja())
        ' No declines the authorization; the last message shown must say the shift can't be
        ' closed.
        Using d As New Dialogos(DialogResult.No, DialogResult.OK)
            frm.btnConfirmar.PerformClick()
            Assert.Contains("No se puede cerrar el turno", d.Mensajes.Last())
        End Using
        ' cierre is still 1/1/1900, so the shift stays open.
        Assert.Equal(#1/1/1900#, CDate(Valor("SELECT cierre FROM caja_operacion WHERE id = @p0", op.id)))
        frm.Close()
        CerrarTurnosAbiertos()
    End Sub
End Class
