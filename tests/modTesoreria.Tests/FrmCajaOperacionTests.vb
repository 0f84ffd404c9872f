Imports modEntities
Imports Xunit

Public Class FrmCajaOperacionTests
    Inherits Base
    Implements IDisposable

    ''' <summary>These jobs run under register control.</summary>
    Public Sub New()
        ' xUnit builds a new instance of the class for each test, so register control is switched
        ' on before every test and switched off again in Dispose.
        ControlDeCaja(True)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ControlDeCaja(False)
    End Sub

    ''' <summary>An open shift of the cashier (702) with 3000 in cash and that fondo counted in 100 notes.</summary>
    Private Function TurnoDelCajero() As caja_operacion
        Dim c = NuevaCaja(702)
        ' The opening is set five minutes back, so it precedes the cash movement and the fondo
        ' stamped with the current time.
        Dim op As New caja_operacion With {.caja_id = c.id, .usuario_id = 702, .apertura = ClsMain.FechaHora.AddMinutes(-5), .nro_caja_operacion = c.id & "-00000001"}
        op.Insert(Sesion.getConn, Nothing)
        IngresarEfectivo(op, 3000)
        ' The CIERRE row is the counted fondo: 30 notes of 100 make 3000, equal to the cash taken
        ' in, which is why closing later records no DIFERENCIA row.
        Dim fondo As New caja_forma_pago With {.caja_operacion_id = op.id, .forma_pago_id = 1, .tipo = "CIERRE", .importe = 3000, .fechahora = ClsMain.FechaHora}
        Dim d As New npJsonMonedaDenominaciones
        d.lstDenominacion.Add(New npJsonMonedaDenominaciones.Denominacion With {.valor = 100, .cantidad = 30})
        fondo.vLstDenominaciones = d
        fondo.Insert(Sesion.getConn, Nothing)
        Return op
    End Function

    ''' <summary>
    ''' Filters by the shift's register and a state, searches, and makes the shift's row current; it
    ''' returns False when the search did not list the shift. Nothing maps to index 0, True to 1 and
    ''' False to 2; in the test below, False lists the shift while open and True once closed.
    ''' </summary>
    Private Function Buscar(frm As FrmCajaOperacion, op As caja_operacion, estado As Boolean?) As Boolean
        frm.cbxCaja.SelectedValue = op.caja_id
        frm.cbxEstado.SelectedIndex = If(estado Is Nothing, 0, If(estado.Value, 1, 2))
        frm.btnBuscar.PerformClick()
        Dim fila = frm.dgvCajaOperacion.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) CType(r.DataBoundItem, caja_operacion).id = op.id)
        If fila Is Nothing Then Return False
        frm.dgvCajaOperacion.CurrentCell = fila.Cells(0)
        Return True
    End Function

    <Fact>
    Public Sub VerLosImportesYSusDenominacionesYCerrarElTurnoDeOtroUsuario()
        Dim op = TurnoDelCajero()
        Dim frm = Dialogos.Abrir(New FrmCajaOperacion())
        Assert.True(Buscar(frm, op, False))
        Assert.Equal("CAJERO JUAN", frm.dgvCajaOperacion.CurrentRow.Cells(frm.colCOpUsuario.Index).FormattedValue)
        ' Single also asserts the shift has exactly one detail line, the fondo inserted by
        ' TurnoDelCajero.
        Dim fila = frm.dgvDetalle.Rows.Cast(Of DataGridViewRow).Single()
        Assert.Equal("CIERRE", CType(fila.DataBoundItem, caja_forma_pago).tipo)
        Assert.Equal("Detalle", fila.Cells(frm.colCFPDetalle.Index).Value)

        ' The link shows the count, read-only.
        Dim contado As String = Nothing
        ' Handler for the denomination dialog: it records the total label and whether Aceptar is
        ' visible, then cancels so the count is left unchanged.
        Dim ver As Action(Of Form) = Sub(f)
                                         Dim dlg = CType(f, FrmCajaFormaPago)
                                         contado = dlg.lblTotal.Text & "|" & dlg.btnAceptar.Visible
                                         dlg.btnCancelar.PerformClick()
                                     End Sub
        Using New Dialogos(ver)
            frm.dgvDetalle.CurrentCell = fila.Cells(0)
            ' DataGridView's protected OnCellContentClick is called through reflection, with the
            ' Detalle column and the row's index, to raise CellContentClick as a click on the link
            ' would.
            GetType(DataGridView).GetMethod("OnCellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                Invoke(frm.dgvDetalle, {New DataGridViewCellEventArgs(frm.colCFPDetalle.Index, fila.Index)})
        End Using
        ' A hidden Aceptar is what read-only means here; the total is 3000 formatted with N2 in
        ' the current culture.
        Assert.Equal("Contado: " & 3000D.ToString("N2") & "|False", contado)

        ' Answering No leaves it open; Yes closes it (the fondo is all its cash: no difference).
        Using New Dialogos(DialogResult.No)
            frm.btnCerrarTurno.PerformClick()
        End Using
        Assert.Equal(#1/1/1900#, CDate(Valor("SELECT cierre FROM caja_operacion WHERE id = @p0", op.id)))
        ' Yes answers the closing question and OK the message after it.
        Using d As New Dialogos(DialogResult.Yes, DialogResult.OK)
            frm.btnCerrarTurno.PerformClick()
        End Using
        Assert.True(CDate(Valor("SELECT cierre FROM caja_operacion WHERE id = @p0", op.id)).Year > 1900)
        Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM caja_forma_pago WHERE caja_operacion_id = @p0 AND tipo = 'DIFERENCIA'", op.id)))
        ' Once closed, the shift no longer shows under the False filter but does under True.
        Assert.False(Buscar(frm, op, False))
        Assert.True(Buscar(frm, op, True))

        ' Reprint: the receipt of the closing group.
        For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Name = "FrmConsultaReports").ToList
            f.Close()
        Next
        ' The first detail row is made current; per the comment above, it is the closing group's.
        frm.dgvDetalle.CurrentCell = frm.dgvDetalle.Rows(0).Cells(0)
        frm.btnReimprimir.PerformClick()
        Dim rpt = CType(Application.OpenForms("FrmConsultaReports"), modReportes.FrmConsultaReports).ReportViewer1.Report
        Assert.Equal("rptComprobanteCaja", rpt.Name)
        ' The reprinted receipt's header must carry the shift's number.
        Assert.Contains(rpt.Encabezado, Function(l) l.Contains(op.nro_caja_operacion))
        Application.OpenForms("FrmConsultaReports").Close()
        frm.Close()
    End Sub
End Class
