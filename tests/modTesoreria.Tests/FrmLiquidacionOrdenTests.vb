Imports modEntities
Imports modReportes
Imports Xunit

''' <summary>
''' The test pays an unpaid supplier order through FrmLiquidacionOrden and checks the payments, the
''' balanced entry and the printed report.
''' </summary>
Public Class FrmLiquidacionOrdenTests
    Inherits Base

    ''' <summary>An order (not paid) of the supplier's whole debt of 12100.</summary>
    Private Function OrdenSinPagar() As orden_pago
        ' The supplier comes from FrmOrdenPagoLiquidacionTests with a debt of 12100.
        Dim prov = FrmOrdenPagoLiquidacionTests.ProveedorConDeuda(Sesion)
        Dim cls As New ClsPagosProveedores
        cls.OrdenPago.Proveedor = prov
        cls.OrdenPago.proveedor_id = prov.id
        cls.OrdenPago.fechahora = ClsMain.FechaHoy
        ' The order takes the number returned by orden_pago.ReturnLastNro.
        cls.OrdenPago.nro_orden = CStr(orden_pago.ReturnLastNro())
        cls.FillCuentasApagar(prov, ClsMain.FechaHoy)
        ' Every account payable loaded for the supplier is selected, so the order covers the whole
        ' debt.
        cls.lstLibroDiarioSeleccionados = cls.lstLibroDiario
        cls.IniciarTrn()
        cls.PresistirOrdenPago()
        cls.gettrn.Commit()
        ' The order is reloaded so its proceso_id and supplier data come from the database.
        Return orden_pago.FillById(cls.OrdenPago.id, Sesion.getConn)
    End Function

    <Fact>
    Public Sub PagarUnaOrdenEImprimirla()
        Dim op = OrdenSinPagar()
        Dim frm = Dialogos.Abrir(New FrmLiquidacionOrden(Sesion, op))
        Assert.Equal(1, frm.dgvOrdenLineas.Rows.Count)

        ' A partial payment is not enough.
        Using New Dialogos(FrmOrdenPagoLiquidacionTests.Pagar(1, "10000"))
            ' 10000 is paid against the 12100 order.
            frm.btnAgregar.PerformClick()
        End Using
        Using d As New Dialogos(DialogResult.OK)
            frm.btnAceptar.PerformClick()
            Assert.Equal("Los importes deben ser iguales", d.Mensajes.Single())
        End Using
        ' A confirmado of 1900-01-01 shows the order was left unconfirmed.
        Assert.Equal(CDate("1900-01-01"), CDate(Valor("SELECT confirmado FROM orden_pago WHERE id = @p0", op.id)))

        Using New Dialogos(FrmOrdenPagoLiquidacionTests.Pagar(1, "2100"))
            ' 2100 more makes 10000 + 2100 = 12100, the order's total.
            frm.btnAgregar.PerformClick()
        End Using
        Using New Dialogos(DialogResult.OK)
            frm.btnAceptar.PerformClick()
        End Using
        Assert.True(CDate(Valor("SELECT confirmado FROM orden_pago WHERE id = @p0", op.id)) > #1/1/1900#)
        ' Both payments are linked to the order and to its proceso.
        Assert.Equal(2, CInt(Valor("SELECT COUNT(*) FROM pago_prov WHERE orden_pago_id = @p0 AND proceso_id = @p1", op.id, op.proceso_id)))
        Dim debe = CDec(Valor("SELECT SUM(debe) FROM libro_diario WHERE proceso_id = @p0", op.proceso_id))
        Assert.Equal(CDec(12100), debe)
        Assert.Equal(debe, CDec(Valor("SELECT SUM(haber) FROM libro_diario WHERE proceso_id = @p0", op.proceso_id)))
        ' No debt is left on account 21101 for the supplier.
        Assert.Empty(libro_diario.FillDeudaProvEnFechaCuentas(op.Proveedor, ClsMain.FechaHoy, "21101"))

        ' The order's report opens: its lines and payments.
        Dim rep = Application.OpenForms.OfType(Of FrmConsultaReports).Last()
        Assert.IsType(Of rptOrdenPagoProveedor)(rep.ReportViewer1.Report)
        Assert.Contains(op.ProvRazonSocial, rep.ReportViewer1.txtEncabezado.Text)
        ' One order line plus two payments gives the three report rows.
        Assert.Equal(3, rep.ReportViewer1.dgvDatos.Rows.Count)
        rep.Close()
        frm.Close()
    End Sub
End Class
