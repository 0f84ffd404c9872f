Imports modEntities
Imports Xunit

Public Class FrmPagoDetalleTests
    Inherits Base

    Private Shared Sub Fila(frm As FrmPagoDetalle, i As Integer)
        ' Both the current cell and the row selection are set, so the move, modify and remove
        ' buttons act on row i.
        frm.dgvPagoDetalle.CurrentCell = frm.dgvPagoDetalle.Rows(i).Cells(0)
        frm.dgvPagoDetalle.Rows(i).Selected = True
    End Sub

    Private Shared Function Cuotas(frm As FrmPagoDetalle) As List(Of pago_detalle)
        ' Each row's bound pago_detalle, in grid order.
        Return frm.dgvPagoDetalle.Rows.Cast(Of DataGridViewRow).Select(Function(r) CType(r.DataBoundItem, pago_detalle)).ToList()
    End Function

    <Fact>
    Public Sub CuotasDeUnaFacturaDeProveedorHastaLaDeuda()
        ' A purchase invoice with one line of 9000 in currency 1. Its instalments are written to
        ' f.lst_PagoDetalle on Aceptar.
        Dim f As New factura With {.tipo = "A", .nro_factura = "0003-00001234", .tipo_factura = "COMPRA"}
        f.lst_FacturaLinea = New List(Of factura_linea) From {New factura_linea With {.moneda_id = 1, .cantidad = 1, .precio = 9000}}
        Using dlg As New Dialogos()
            Dim frm = Dialogos.Abrir(New FrmPagoDetalle(Sesion, f))
            ' The form opens on EFECTIVO with the whole 9000 proposed.
            Assert.Equal("EFECTIVO", frm.cbxFormaPago.Text)
            Assert.Equal(9000D, CDec(frm.txtImporte.Text))

            frm.txtImporte.Text = "3000"
            frm.dtpVencimiento.Value = Date.Today.AddDays(30)
            ' After adding a 3000 instalment, the amount stays at 3000 and the due date moves one
            ' month past the one just used.
            frm.btnAgregarDetalle.PerformClick()
            Assert.Equal(3000D, CDec(frm.txtImporte.Text))
            Assert.Equal(Date.Today.AddDays(30).AddMonths(1), frm.dtpVencimiento.Value.Date)
            ' The second 3000 instalment leaves 9000 - 6000 = 3000 still to schedule.
            frm.btnAgregarDetalle.PerformClick()

            ' more than what is left of the debt (3000) is refused
            frm.txtImporte.Text = "4000"
            ' 4000 is more than the 3000 left, so nothing is added and the error gives the limit.
            frm.btnAgregarDetalle.PerformClick()
            Assert.Equal(2, Cuotas(frm).Count)
            Assert.Equal("No puede ser superior a 3000", frm.ErrorProvider1.GetError(frm.txtImporte))
            frm.txtImporte.Text = "3000"
            frm.cbxFormaPago.SelectedItem = frm.cbxFormaPago.Items.Cast(Of forma_pago).First(Function(x) x.nombre = "TRANSFERENCIA")
            frm.txtImporte.Text = "3000"
            frm.btnAgregarDetalle.PerformClick()
            ' Instalments are numbered 1 to 3 in grid order.
            Assert.Equal({1, 2, 3}, Cuotas(frm).Select(Function(c) c.cuota).ToArray())
            Assert.Equal("TRANSFERENCIA", frm.dgvPagoDetalle.Rows(2).Cells(frm.colFormaPago.Index).FormattedValue)

            ' the last instalment moves up; the first is modified; the second removed
            Fila(frm, 2)
            ' The transfer instalment moves from row 2 to row 1. The check expects method id 24
            ' there.
            frm.btnSubir.PerformClick()
            Assert.Equal(24, Cuotas(frm)(1).forma_pago_id)
            Fila(frm, 0)
            ' Modify loads row 0 into the fields, and Agregar writes the 2500 back to that same
            ' instalment.
            frm.btnModificarDetalle.PerformClick()
            frm.txtImporte.Text = "2500"
            frm.btnAgregarDetalle.PerformClick()
            Assert.Equal(2500D, Cuotas(frm)(0).importe)
            Fila(frm, 2)
            ' Row 2 is now the second cash instalment of 3000, and it is removed.
            frm.btnQuitarDetalle.PerformClick()

            frm.btnAceptar.PerformClick()
            Assert.Equal(DialogResult.OK, frm.DialogResult)
            ' What remains is the first instalment at 2500 in method 1 and the transfer at 3000 in
            ' method 24.
            Assert.Equal({2500D, 3000D}, f.lst_PagoDetalle.Select(Function(c) c.importe).ToArray())
            Assert.Equal({1, 24}, f.lst_PagoDetalle.Select(Function(c) c.forma_pago_id).ToArray())
            ' The first instalment keeps the due date it was given, today plus 30 days.
            Assert.Equal(Date.Today.AddDays(30), f.lst_PagoDetalle(0).vencimiento)
        End Using
    End Sub
End Class
