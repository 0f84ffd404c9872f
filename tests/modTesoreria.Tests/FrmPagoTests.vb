Imports modEntities
Imports Xunit

Public Class FrmPagoTests
    Inherits Base

    Private Shared Sub Elegir(frm As FrmPago, tipo As String)
        frm.cbxFormaPago.SelectedItem = frm.cbxFormaPago.Items.Cast(Of forma_pago).First(Function(f) f.tipo = tipo)
    End Sub

    ''' <summary>A click on a control that has no PerformClick (a picture).</summary>
    Friend Shared Sub Clic(c As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, New Object() {EventArgs.Empty})
    End Sub

    Private Shared Function Importe(frm As Form) As TextBox
        Return CType(frm.Controls.Find("txtImporte", True).First(), TextBox)
    End Function

    Private Shared Function Cliente() As cliente
        Return cliente.FillById(301, ClsMain.Conexion())
    End Function

    <Fact>
    Public Sub ChequeSinNumeroQuedaAbiertoYConNumeroDevuelveElPago()
        Using dlg As New Dialogos()
            Dim frm = Dialogos.Abrir(New FrmPago(Sesion, 1500D, False))
            Elegir(frm, "CHEQUE TERCERO")
            Assert.True(frm.GBCheque.Visible)
            Assert.False(frm.GBTarjeta.Visible)
            frm.txtBanco.Text = "BANCO GALICIA"
            frm.dtpFechaEmision.Value = Date.Today.AddDays(-2)
            frm.dtpVencimiento.Value = Date.Today.AddDays(28)
            frm.btnAceptar.PerformClick()
            Assert.True(frm.Visible)
            Assert.Equal("Indique el dato", frm.erpError.GetError(frm.txtNroCheque))

            frm.txtNroCheque.Text = "00451234"
            frm.btnAceptar.PerformClick()
            Assert.Equal(DialogResult.OK, frm.DialogResult)
            Dim p = CType(frm.Tag, pago)
            Assert.Equal(21, p.forma_pago_id)
            Assert.Equal(1500D, p.importe)
            With p.ChequeMovimiento.Cheque
                Assert.Equal("00451234", .nro_cheque)
                Assert.Equal("BANCO GALICIA", .banco)
                Assert.Equal("TERCERO", .pertenece)
                Assert.Equal(1500D, .importe)
                Assert.Equal(Date.Today.AddDays(28), .vencimiento)
            End With
        End Using
    End Sub

    ''' <summary>A new receipt of client 301 for that amount; its number is returned through nro.</summary>
    Friend Shared Function ReciboNuevo(importe As Decimal, Optional clienteId As Integer = 301) As recibo
        Dim conn = ClsMain.Conexion()
        Dim r As New recibo With {.nro_recibo = "0009-" & Format(New Random().Next(99999999), "00000000"), .fechahora = Date.Today, .cliente_id = clienteId, .sucursal_id = 1, .usuario_id = 1, .tipo = "X"}
        r.Insert(conn, Nothing)
        Dim l As New recibo_linea With {.recibo_id = r.id, .comprobante = "CUOTA", .cuenta_id = 11201, .moneda_id = 1, .importe = importe}
        l.Insert(conn, Nothing)
        Return recibo.FillById(r.id, conn)
    End Function

    ''' <summary>A saved card payment of a new receipt on lot 1 of posnet 1 with that coupon.</summary>
    Friend Shared Function PagoTarjetaGuardado(cupon As Integer) As pago
        Dim conn = ClsMain.Conexion()
        Dim r = ReciboNuevo(800)
        Dim lote1 = CInt(Valor("SELECT id FROM lote WHERE posnet_id = 1 AND nro_lote = 1"))
        Dim plan = CInt(Valor("SELECT id FROM tarjeta_cobro WHERE tarjeta_id = 1 AND cuota = 1"))
        Dim p As New pago With {.recibo_id = r.id, .forma_pago_id = 22, .importe = 800}
        p.Insert(conn, Nothing)
        Dim pt As New pago_tarjeta With {.pago_id = p.id, .lote_id = lote1, .cupon = cupon, .tarjeta_cobro_id = plan, .cuotas = 1, .fecha = Date.Today}
        pt.Insert(conn, Nothing)
        Return pago.FillById(p.id, conn)
    End Function

    <Fact>
    Public Sub TarjetaConPosnetLotePlanYCuponYCuponRepetidoEnElLote()
        Dim cuponUsado = 9000 + New Random().Next(999)
        Dim usado = PagoTarjetaGuardado(cuponUsado)
        Using dlg As New Dialogos()
            Dim frm = Dialogos.Abrir(New FrmPago(Sesion, 2000D, False))
            Elegir(frm, "TARJETA")
            Assert.True(frm.GBTarjeta.Visible)
            Assert.Equal("VISA", frm.cbxTarjeta.Text)
            ' the branch's only posnet is chosen and locked, its open lot offered
            Assert.Equal(1, CInt(frm.cbxPosnet.SelectedValue))
            Assert.False(frm.cbxPosnet.Enabled)
            Assert.Equal(1, CType(frm.cbxLote.SelectedItem, lote).nro_lote)
            frm.cbxPlan.SelectedItem = frm.cbxPlan.Items.Cast(Of tarjeta_cobro).First(Function(t) t.cuota = 3)
            Assert.Equal(3D, frm.NUDCuotas.Value)
            Assert.Contains("Total: 2200", frm.lblRecargo.Text)

            frm.txtCupon.Text = CStr(cuponUsado)
            frm.btnAceptar.PerformClick()
            Assert.True(frm.Visible)
            Assert.Equal("Cupón repetido (usado en recibo nro " & usado.Recibo.nro_recibo & ")", frm.erpError.GetError(frm.txtCupon))

            frm.txtCupon.Text = "4711"
            Assert.Equal("", frm.erpError.GetError(frm.txtCupon))
            frm.btnAceptar.PerformClick()
            Assert.Equal(DialogResult.OK, frm.DialogResult)
            Dim p = CType(frm.Tag, pago)
            Assert.Equal(22, p.forma_pago_id)
            Assert.Equal(10D, p.recargo)
            With p.PagoTarjeta
                Assert.Equal(4711, .cupon)
                Assert.Equal(3, .cuotas)
                Assert.Equal(1, .Lote_.nro_lote)
                Assert.Equal(3, .Tarjeta_Cobro.cuota)
            End With
        End Using
    End Sub

    <Fact>
    Public Sub NuevoLoteDelPosnetQuedaElegido()
        Dim nro = CInt(Valor("SELECT MAX(nro_lote) FROM lote WHERE posnet_id = 1")) + 1
        Using dlg As New Dialogos(New Action(Of Form)(Sub(f) Buscar(Of Button)(f, "Aceptar").PerformClick()))
            Dim frm = Dialogos.Abrir(New FrmPago(Sesion, 500D, False))
            Elegir(frm, "TARJETA")
            frm.btoNuevoLote.PerformClick()
            Assert.Equal(nro, CType(frm.cbxLote.SelectedItem, lote).nro_lote)
            Assert.Equal(CLng(1), Valor("SELECT COUNT(*) FROM lote WHERE posnet_id = 1 AND nro_lote = @p0 AND fecha_cierre <= '1900-01-01'", nro))
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub CtaCteConPlanYPrimerVencimiento()
        Using dlg As New Dialogos()
            Dim frm = Dialogos.Abrir(New FrmPago(Sesion, False, 3000D, Nothing, Nothing, True, Cliente(), 1))
            Elegir(frm, "CTA CTE")
            Assert.True(frm.GBCuentaCte.Visible)
            Assert.Equal(6, frm.dgvPlanesFinanciacion.Rows.Count)
            Assert.True(frm.lblSaldo.Visible)
            Assert.Equal(50000D - Cliente().Saldo(), CDec(frm.lblSaldo.Tag))
            frm.dgvPlanesFinanciacion.CurrentCell = frm.dgvPlanesFinanciacion.Rows(2).Cells(0)
            Assert.Equal(Date.Today.AddDays(30), frm.dtpPrimerVencimiento.Value.Date)
            frm.btnAceptar.PerformClick()
            Assert.Equal(DialogResult.OK, frm.DialogResult)
            Dim p = CType(frm.Tag, pago)
            Assert.Equal(23, p.forma_pago_id)
            Assert.Equal(10D, p.recargo)
            Assert.Equal(3, p.PagoCtaCte.cuotas)
            Assert.Equal(Date.Today.AddDays(30), p.PagoCtaCte.vencimiento)
        End Using
    End Sub

    <Fact>
    Public Sub CtaCteSinCupoNoSeAceptaYElTopeDeVencimientoSeLevantaConAutorizacion()
        Dim anterior = parametro.GetValor("BLOQUEA CTACTE SIN CUPO", "0", "")
        Valor("UPDATE parametro SET valor = '1' WHERE nombre = 'BLOQUEA CTACTE SIN CUPO'")
        Try
            Using dlg As New Dialogos()
                Dim frm = Dialogos.Abrir(New FrmPago(Sesion, False, 60000D, Nothing, Nothing, True, Cliente(), 1))
                Elegir(frm, "CTA CTE")
                Assert.False(frm.btnAceptar.Enabled)
                Assert.StartsWith("El cliente no tiene saldo suficiente", frm.erpError.GetError(frm.lblSaldo))
                Importe(frm).Text = "1000"
                Assert.True(frm.btnAceptar.Enabled)

                ' 6 instalments: the first due date at most 36 - 6 = 30 months, capped at 24
                frm.dgvPlanesFinanciacion.CurrentCell = frm.dgvPlanesFinanciacion.Rows(5).Cells(0)
                Assert.Equal(Date.Today.AddMonths(24), frm.dtpPrimerVencimiento.MaxDate.Date)
                Clic(frm.pbxAutorizVencCtaCte)
                Assert.Equal(DateTimePicker.MaximumDateTime, frm.dtpPrimerVencimiento.MaxDate)
                frm.dtpPrimerVencimiento.Value = Date.Today.AddMonths(30)
                frm.btnAceptar.PerformClick()
                Assert.Equal(Date.Today.AddMonths(30), CType(frm.Tag, pago).PagoCtaCte.vencimiento)
            End Using
        Finally
            Valor("UPDATE parametro SET valor = @p0 WHERE nombre = 'BLOQUEA CTACTE SIN CUPO'", anterior)
        End Try
    End Sub

    <Fact>
    Public Sub TransferenciaARetencionYDepositoDeEfectivo()
        Using dlg As New Dialogos()
            Dim frm = Dialogos.Abrir(New FrmPago(Sesion, 700D, False))
            Elegir(frm, "TRANSFERENCIA")
            Assert.True(frm.GBDeposito.Visible)
            frm.txtNroReferencia.Text = "TRX-889"
            frm.btnAceptar.PerformClick()
            Dim p = CType(frm.Tag, pago)
            Assert.Equal("TRX-889", p.PagoCuenta.nro_referencia)
            Assert.Equal(CInt(frm.cbxCuentaDestino.SelectedValue), p.PagoCuenta.banco_sucursal_cuenta_id)
            Assert.True(p.PagoCuenta.banco_sucursal_cuenta_id > 0)

            frm = Dialogos.Abrir(New FrmPago(Sesion, 300D, False))
            Elegir(frm, "RETENCION")
            Assert.True(frm.GBRetencion.Visible)
            frm.txtNroRetencion.Text = "R-0001"
            frm.txtImporteNeto.Text = "200"
            frm.btnAceptar.PerformClick()
            Assert.Equal("El importe neto no puede ser menor al retenido", frm.erpError.GetError(frm.txtImporteNeto))
            frm.txtImporteNeto.Text = "10000"
            frm.btnAceptar.PerformClick()
            p = CType(frm.Tag, pago)
            Assert.Equal("INGRESOS BRUTOS SUFRIDA", p.PagoRetencion.Retencion.nombre)
            Assert.Equal("R-0001", p.PagoRetencion.nro_retencion)

            frm = Dialogos.Abrir(New FrmPago(Sesion, 900D, False))
            Elegir(frm, "EFECTIVO")
            Assert.False(frm.GBDeposito.Visible)
            frm.chkDeposito.Checked = True
            Assert.True(frm.GBDeposito.Visible)
            frm.txtNroReferencia.Text = "DEP-12"
            frm.btnAceptar.PerformClick()
            Assert.Equal("DEP-12", CType(frm.Tag, pago).PagoCuenta.nro_referencia)
        End Using
    End Sub

    <Fact>
    Public Sub SoloLecturaMuestraElPagoYSoloCuponCambiaElCupon()
        Dim guardado = PagoTarjetaGuardado(7000 + New Random().Next(999))
        Using dlg As New Dialogos()
            Dim frm = Dialogos.Abrir(New FrmPago(Sesion, guardado, soloLectura:=True))
            Assert.Equal("TARJETA", frm.cbxFormaPago.Text)
            Assert.Equal(CStr(guardado.PagoTarjeta.cupon), frm.txtCupon.Text)
            Assert.False(frm.btnAceptar.Enabled)
            Assert.False(frm.GBTarjeta.Enabled)
            frm.Close()

            frm = Dialogos.Abrir(New FrmPago(Sesion, guardado, soloModificarCupon:=True))
            Assert.False(frm.cbxFormaPago.Enabled)
            Assert.False(Importe(frm).Enabled)
            Assert.True(frm.txtLote.Visible)
            frm.txtLote.Text = "1"
            frm.txtCupon.Text = "6543"
            frm.btnAceptar.PerformClick()
            Assert.Equal(DialogResult.OK, frm.DialogResult)
            Assert.Same(guardado, frm.Tag)
            Assert.Equal(6543, guardado.PagoTarjeta.cupon)
            Assert.Equal(800D, guardado.importe)
        End Using
    End Sub

    <Fact>
    Public Sub FacturaDeUnaPrefacturaBloqueaFormaEImporte()
        Dim conn = ClsMain.Conexion()
        Dim pre As New factura With {.tipo = "X", .tipo_factura = "PREFACTURA", .nro_factura = "0001-00000077", .fecha = Date.Today, .entidad_id = 301, .sucursal_id = 1}
        pre.Insert(conn, Nothing)
        Dim f As New factura With {.tipo = "B", .tipo_factura = "VENTA", .nro_factura = "0002-00000077", .fecha = Date.Today, .entidad_id = 301, .sucursal_id = 1, .prefactura_id = pre.id}
        f.Insert(conn, Nothing)
        f = factura.FillById(f.id, conn)
        Using dlg As New Dialogos()
            Dim frm = Dialogos.Abrir(New FrmPagoFactura(Sesion, f, 1200D))
            Assert.Equal("FrmPago", frm.Name)
            Assert.False(frm.cbxFormaPago.Enabled)
            Assert.False(Importe(frm).Enabled)
            frm.btnAceptar.PerformClick()
            Dim p = CType(frm.Tag, pago)
            Assert.Equal(1200D, p.importe)
            Assert.Equal(f.id, p.factura_id)
        End Using
    End Sub
End Class
