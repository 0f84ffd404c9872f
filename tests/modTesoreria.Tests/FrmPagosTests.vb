Imports modEntities
Imports Xunit

Public Class FrmPagosTests
    Inherits Base

    ''' <summary>
    ''' Picks the payment type by its `tipo` text from the items the form loaded. `First` throws
    ''' when no item has that `tipo`, so a missing payment type fails the test here instead of at a
    ''' later assertion.
    ''' </summary>
    Private Shared Sub Elegir(frm As FrmPagos, tipo As String)
        frm.cbxFormaPago.SelectedItem = frm.cbxFormaPago.Items.Cast(Of forma_pago).First(Function(f) f.tipo = tipo)
    End Sub

    Private Shared Function Importe(frm As Form) As TextBox
        ' The amount box is found by name, and the True argument also searches nested containers.
        ' `First` throws if the form has no `txtImporte`.
        Return CType(frm.Controls.Find("txtImporte", True).First(), TextBox)
    End Function

    ''' <summary>A new client with that credit limit (its id is its entidad's).</summary>
    Private Shared Function ClienteNuevo(cupo As Decimal) As Integer
        Valor("INSERT INTO entidad (apellido, nombre) VALUES ('CLIENTE', 'DE PAGOS')")
        ' LAST_INSERT_ID is kept per connection, so this relies on the insert above having run on
        ' the same connection.
        Dim id = CInt(Valor("SELECT LAST_INSERT_ID()"))
        ' The cliente row reuses the entidad id as its own key. `@p0` and `@p1` take the extra
        ' arguments in order.
        Valor("INSERT INTO cliente (id, cupo) VALUES (@p0, @p1)", id, cupo)
        Return id
    End Function

    Private Shared Function Abrir(r As recibo) As FrmPagos
        ' The payment form gets an empty list of integers. `ComprobanteFormaPago` is set before
        ' the form is shown, so it is already in place when the form loads.
        Dim frm = New FrmPagos(New List(Of Integer), r)
        frm.ComprobanteFormaPago = "COBRANZA"
        Return Dialogos.Abrir(frm)
    End Function

    Private Shared Sub CargarCheque(frm As FrmPagos, nro As String, importeCheque As String)
        ' The cheque is added with bank 1 and a due date 30 days after an issue date of today. The
        ' amount given as text replaces the remaining amount the form proposes.
        Elegir(frm, "CHEQUE TERCERO")
        Importe(frm).Text = importeCheque
        frm.txtChequeNro.Text = nro
        frm.cbxChequeBanco.SelectedValue = 1
        frm.dtpChequeEmision.Value = Date.Today
        frm.dtpChequeVencimiento.Value = Date.Today.AddDays(30)
        frm.btnAgregarPago.PerformClick()
    End Sub

    <Fact>
    Public Sub AgregarModificarYQuitarPagosDeUnRecibo()
        ' A 10000 receipt for a client whose 50000 credit limit leaves room for the 1000 put on
        ' account further down.
        Dim r = FrmPagoTests.ReciboNuevo(10000, ClienteNuevo(50000))
        Using dlg As New Dialogos()
            Dim frm = Abrir(r)
            ' Splitting on both comma and dot keeps only the integer part, so the check holds
            ' under either decimal separator. The box starts at the full receipt total.
            Assert.Equal("10000", Importe(frm).Text.Split(","c, "."c)(0))

            Elegir(frm, "EFECTIVO")
            Importe(frm).Text = "4000"
            frm.btnAgregarPago.PerformClick()
            Assert.Equal(1, frm.dgvPago.Rows.Count)
            ' After each added line the box offers what is left to pay: 10000 - 4000 = 6000.
            Assert.Equal("6000", Importe(frm).Text.Split(","c, "."c)(0))

            CargarCheque(frm, "778899", "3000")
            Assert.Equal(2, frm.dgvPago.Rows.Count)

            Elegir(frm, "TARJETA")
            Importe(frm).Text = "2000"
            ' Uses the one-instalment card plan. The coupon is random between 100 and 899 so
            ' repeated runs rarely clash with the repeated-coupon check.
            frm.cbxPlan.SelectedItem = frm.cbxPlan.Items.Cast(Of tarjeta_cobro).First(Function(t) t.cuota = 1)
            frm.txtCupon.Text = CStr(100 + New Random().Next(800))
            frm.btnAgregarPago.PerformClick()
            Assert.Equal(3, frm.dgvPago.Rows.Count)

            Elegir(frm, "CTA CTE")
            Importe(frm).Text = "1000"
            ' Takes the first financing plan. The final asserts expect that plan to give 1
            ' instalment due in 30 days.
            frm.dgvPlanesFinanciacion.CurrentCell = frm.dgvPlanesFinanciacion.Rows(0).Cells(0)
            frm.btnAgregarPago.PerformClick()
            Assert.Equal(4, frm.dgvPago.Rows.Count)

            ' modify the cash payment, remove the cheque
            frm.dgvPago.CurrentCell = frm.dgvPago.Rows(0).Cells(0)
            ' While a line is being modified, Aceptar stays disabled until Agregar stores the
            ' change. Storing it replaces the cash line instead of adding a fifth line.
            frm.btnModificarPago.PerformClick()
            Assert.False(frm.btnAceptar.Enabled)
            Importe(frm).Text = "4500"
            frm.btnAgregarPago.PerformClick()
            ' The cash line is still at row 0, so row 1 is the cheque being removed, which brings
            ' the count from 4 to 3.
            frm.dgvPago.CurrentCell = frm.dgvPago.Rows(1).Cells(0)
            frm.btnQuitarPago.PerformClick()
            Assert.Equal(3, frm.dgvPago.Rows.Count)

            frm.btnAceptar.PerformClick()
            Assert.Equal(DialogResult.OK, frm.DialogResult)
            ' On OK the form hands back the payments in its Tag, in grid order.
            Dim pagos = CType(frm.Tag, List(Of pago))
            Assert.Equal({"EFECTIVO", "TARJETA", "CTA CTE"}, pagos.Select(Function(p) p.Forma_pago.tipo).ToArray())
            Assert.Equal(4500D, pagos(0).importe)
            Assert.Equal(1, pagos(1).PagoTarjeta.Lote_.nro_lote)
            Assert.Equal(1, pagos(2).PagoCtaCte.cuotas)
            Assert.Equal(Date.Today.AddDays(30), pagos(2).PagoCtaCte.vencimiento)
        End Using
    End Sub

    <Fact>
    Public Sub NuevoLoteDeOtroPosnetQuedaElegido()
        ' The random suffix keeps the posnet description unique across runs.
        Dim otro As New posnet With {.descripcion = "POSNET " & Guid.NewGuid.ToString("N").Substring(0, 6), .sucursal_id = 1}
        otro.Insert(ClsMain.Conexion(), Nothing)
        ' an open lot of posnet 1, whatever other tests closed
        Dim nro = CInt(Valor("SELECT MAX(nro_lote) FROM lote WHERE posnet_id = 1")) + 1
        Valor("INSERT INTO lote (nro_lote, posnet_id) VALUES (@p0, 1)", nro)
        ' `nro` now holds the number for the lot that the dialog below creates, one past the lot
        ' just inserted.
        nro += 1
        ' Clears the cached posnet list so the form builds it again, this time including the
        ' posnet just inserted.
        ClsEnumerados.Instancia.lst_PosnetSucursal = Nothing
        Dim frm As FrmPagos
        Using New Dialogos()
            ' The form stays open after this Dialogos scope ends and is used again further down.
            ' That is why it is closed by hand at the end.
            frm = Abrir(FrmPagoTests.ReciboNuevo(3000, ClienteNuevo(50000)))
            ' a card payment on a lot of posnet 1
            Elegir(frm, "TARJETA")
            Importe(frm).Text = "1000"
            frm.cbxPlan.SelectedItem = frm.cbxPlan.Items.Cast(Of tarjeta_cobro).First(Function(t) t.cuota = 1)
            frm.txtCupon.Text = CStr(100 + New Random().Next(800))
            frm.btnAgregarPago.PerformClick()
            ' 3000 receipt - 1000 card payment = 2000 left.
            Assert.Equal("2000", Importe(frm).Text.Split(","c, "."c)(0))
        End Using

        ' from the other posnet, a new lot is opened on posnet 1
        frm.cbxPosnet.SelectedValue = otro.id
        ' The action drives the new-lot dialog: it sets posnet 1 in its combo, types `nro` and
        ' presses Aceptar.
        Using New Dialogos(New Action(Of Form)(Sub(f)
                                                   Buscar(Of ComboBox)(f).SelectedValue = 1
                                                   Buscar(Of TextBox)(f).Text = CStr(nro)
                                                   Buscar(Of Button)(f, "Aceptar").PerformClick()
                                               End Sub))
            frm.btoNuevoLote.PerformClick()
        End Using
        ' Although the form was on the other posnet, it switches back to posnet 1 and selects the
        ' new lot. The lot appears only once in the list.
        Assert.Equal(1, CInt(frm.cbxPosnet.SelectedValue))
        Assert.Equal(nro, CType(frm.cbxLote.SelectedItem, lote).nro_lote)
        Assert.Equal(1, frm.cbxLote.Items.Cast(Of lote).Count(Function(l) l.nro_lote = nro))
        frm.Close()
    End Sub

    <Fact>
    Public Sub ChequeYCuponRepetidosNoSeAgregan()
        ' A client with no credit limit, since this test puts nothing on account.
        Dim clienteId = ClienteNuevo(0)
        Dim r = FrmPagoTests.ReciboNuevo(9000, clienteId)
        ' a cheque of this client already in the database
        Valor("INSERT INTO cheque (nro_cheque, importe, pertenece, banco_id, banco, fecha_emision, vencimiento) VALUES ('5550001', 100, 'TERCERO', 1, 'BANCO DE LA NACION ARGENTINA', CURDATE(), CURDATE())")
        Dim chequeId = CInt(Valor("SELECT LAST_INSERT_ID()"))
        ' The existing cheque is tied through cheque_movimiento to a payment of another receipt of
        ' the same client.
        Dim p As New pago With {.recibo_id = FrmPagoTests.ReciboNuevo(100, clienteId).id, .forma_pago_id = 3, .importe = 100}
        p.Insert(ClsMain.Conexion(), Nothing)
        Valor("INSERT INTO cheque_movimiento (cheque_id, pago_id, sucursal_id) VALUES (@p0, @p1, 1)", chequeId, p.id)
        ' A stored card payment. Its coupon, between 8000 and 8998, is reused below to trigger the
        ' repeated-coupon rule.
        Dim usado = FrmPagoTests.PagoTarjetaGuardado(8000 + New Random().Next(999))

        Using dlg As New Dialogos()
            Dim frm = Abrir(r)
            CargarCheque(frm, "440011", "1000")
            Assert.Equal(1, frm.dgvPago.Rows.Count)
            ' The second cheque with the same number is refused because it is already in the grid,
            ' before any database lookup.
            CargarCheque(frm, "440011", "1000")
            Assert.Equal(1, frm.dgvPago.Rows.Count)
            Assert.Equal("Ya se ha cargado este número de cheque", frm.erpError.GetError(frm.txtChequeNro))

            ' A number that is not in the grid but already stored is refused too. The message
            ' shown names the cheque number.
            CargarCheque(frm, "5550001", "1000")
            Assert.Equal(1, frm.dgvPago.Rows.Count)
            Assert.Equal("Ya existe este número de cheque", frm.erpError.GetError(frm.txtChequeNro))
            Assert.Contains(dlg.Mensajes, Function(m) m.Contains("Cheque Nro: 5550001"))

            Elegir(frm, "TARJETA")
            Importe(frm).Text = "500"
            frm.txtCupon.Text = CStr(usado.PagoTarjeta.cupon)
            frm.btnAgregarPago.PerformClick()
            Assert.Equal(1, frm.dgvPago.Rows.Count)
            Assert.StartsWith("Cupón repetido (usado en recibo nro", frm.erpError.GetError(frm.txtCupon))

            ' a lot closed and removed since it was listed
            Valor("INSERT INTO lote (nro_lote, posnet_id) VALUES (@p0, 1)", 500 + New Random().Next(400))
            Dim loteId = CInt(Valor("SELECT LAST_INSERT_ID()"))
            ' Switching away and back to TARJETA lists the lots again, so the lot just inserted
            ' can be selected.
            Elegir(frm, "EFECTIVO")
            Elegir(frm, "TARJETA")
            frm.cbxLote.SelectedValue = loteId
            ' The lot is deleted after it was selected, so only the check made on Agregar can
            ' catch it.
            Valor("DELETE FROM lote WHERE id = @p0", loteId)
            frm.txtCupon.Text = "4321"
            frm.btnAgregarPago.PerformClick()
            Assert.Equal(1, frm.dgvPago.Rows.Count)
            Assert.Equal("El lote indicado no existe.", frm.erpError.GetError(frm.cbxLote))
            ' Cancelling leaves Tag as Nothing; no payments are returned.
            frm.btnCancelar.PerformClick()
            Assert.Null(frm.Tag)
        End Using
    End Sub

    <Fact>
    Public Sub SaldoDeAnticipoCupoDeCtaCteYTopeDeVencimiento()
        ' The credit limit of 2000 is what the 2500 on account exceeds further down.
        Dim clienteId = ClienteNuevo(2000)
        ' the client paid 500 in advance (balanced entry: cash against advances)
        Valor("INSERT INTO libro_diario (cuenta_id, entidad_id, debe, haber, sucursal_id, moneda_id) VALUES (11101, @p0, 500, 0, 1, 1), (21211, @p0, 0, 500, 1, 1)", clienteId)
        Dim r = FrmPagoTests.ReciboNuevo(3000, clienteId)
        ' The current value is kept so the Finally block puts it back even if an assertion fails.
        ' "0" is the default when the parameter is missing.
        Dim anterior = parametro.GetValor("BLOQUEA CTACTE SIN CUPO", "0", "")
        ' With this parameter at '1', an amount on account beyond the client's available balance
        ' is blocked.
        Valor("UPDATE parametro SET valor = '1' WHERE nombre = 'BLOQUEA CTACTE SIN CUPO'")
        Try
            Using dlg As New Dialogos()
                Dim frm = Abrir(r)
                Elegir(frm, "ANTICIPO")
                ' The label's Tag holds the advance balance: the 500 entered above.
                Assert.Equal(500D, CDec(frm.lblSaldo.Tag))
                ' 800 is more than the 500 advance, so the line is refused.
                Importe(frm).Text = "800"
                frm.btnAgregarPago.PerformClick()
                Assert.Equal(0, frm.dgvPago.Rows.Count)
                Assert.Equal("El importe no puede ser superior al saldo de credito a favor", frm.erpError.GetError(Importe(frm)))
                Importe(frm).Text = "500"
                frm.btnAgregarPago.PerformClick()
                Assert.Equal(1, frm.dgvPago.Rows.Count)

                Elegir(frm, "CTA CTE")
                ' 3000 - 500 leaves 2500, which is over the 2000 limit. Agregar is disabled as
                ' soon as the text changes, without a click.
                Importe(frm).Text = "2500"
                Assert.False(frm.btnAgregarPago.Enabled)
                Assert.StartsWith("El cliente no tiene saldo suficiente", frm.erpError.GetError(frm.lblSaldo))
                Importe(frm).Text = "1500"
                Assert.True(frm.btnAgregarPago.Enabled)
                ' Row 5 is the plan that yields 6 instalments. Its first due date is capped at 24
                ' months.
                frm.dgvPlanesFinanciacion.CurrentCell = frm.dgvPlanesFinanciacion.Rows(5).Cells(0)
                Assert.Equal(Date.Today.AddMonths(24), frm.dtpPrimerVencimiento.MaxDate.Date)
                ' The authorization click lifts the cap to the picker's maximum, which lets the
                ' 28-month date through.
                FrmPagoTests.Clic(frm.pbxAutorizVencCtaCte)
                Assert.Equal(DateTimePicker.MaximumDateTime, frm.dtpPrimerVencimiento.MaxDate)
                frm.dtpPrimerVencimiento.Value = Date.Today.AddMonths(28)
                frm.btnAgregarPago.PerformClick()
                Assert.Equal(2, frm.dgvPago.Rows.Count)
                frm.btnAceptar.PerformClick()
                Dim pagos = CType(frm.Tag, List(Of pago))
                Assert.Equal(6, pagos(1).PagoCtaCte.cuotas)
                Assert.Equal(Date.Today.AddMonths(28), pagos(1).PagoCtaCte.vencimiento)
            End Using
        Finally
            Valor("UPDATE parametro SET valor = @p0 WHERE nombre = 'BLOQUEA CTACTE SIN CUPO'", anterior)
        End Try
    End Sub
End Class
