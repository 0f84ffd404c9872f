Imports modEntities
Imports Xunit

Public Class FrmOrdenPagoRetencionTests
    Inherits Base

    ''' <summary>A supplier registered for income tax (condimpgan SI), with an order of this month for it.</summary>
    Private Function OrdenDeProveedorInscripto() As orden_pago
        ' A random six-character suffix keeps each supplier name distinct.
        Dim ent As New entidad With {.apellido = "RETENCIONES S.A. " & Guid.NewGuid.ToString("N").Substring(0, 6)}
        ent.Insert(Sesion.getConn, Nothing)
        Dim prov As New proveedor With {.entidad_id = ent.id, .razon_social = ent.apellido, .condimpgan = "SI"}
        prov.Insert(Sesion.getConn, Nothing)
        ' Only the entity and supplier are inserted. The order is returned unsaved, dated today,
        ' for the form or calculator to use.
        Return New orden_pago With {.proveedor_id = prov.id, .empresa_id = 1, .fechahora = ClsMain.FechaHoy}
    End Function

    Private Function Abrir(op As orden_pago) As FrmOrdenPagoRetencion
        Dim frm = Dialogos.Abrir(New FrmOrdenPagoRetencion(Sesion, op, New List(Of retencion), Nothing, Nothing, 0D))
        ' The withholding is chosen by its exact text in the combo.
        frm.cbxRetencion.SelectedIndex = frm.cbxRetencion.FindStringExact("GANANCIAS BIENES")
        Return frm
    End Function

    <Fact>
    Public Sub RetencionSobreElMinimoVuelveEnTag()
        ' GANANCIAS BIENES: 2% over 224000 for the month, minimum 240.
        Dim frm = Abrir(OrdenDeProveedorInscripto())
        ' (300000 - 224000) × 2% = 1520, which is above the 240 minimum, so it is shown with two
        ' decimals.
        frm.txtNeto.Text = "300000"
        Assert.Equal("1520.00", frm.txtRetenido.Text)
        frm.txtNroRetencion.Text = "0001-00000015"
        frm.btnAceptar.PerformClick()
        ' On Aceptar the form hands back the withholding it built through Tag.
        Dim opr = CType(frm.Tag, orden_pago_retencion)
        Assert.Equal(CDec(300000), opr.importe_neto)
        Assert.Equal(CDec(1520), opr.importe_retenido)
        Assert.Equal("GANANCIAS BIENES", opr.v_RetencionNombre)
        Assert.Equal("0001-00000015", opr.nro_retencion)
    End Sub

    <Fact>
    Public Sub BajoElMinimoNoSeRetiene()
        Dim frm = Abrir(OrdenDeProveedorInscripto())
        ' (230000 - 224000) × 2% = 120, which is below the 240 minimum, so nothing is withheld.
        frm.txtNeto.Text = "230000"
        Assert.Equal("0.00", frm.txtRetenido.Text)
        frm.btnAceptar.PerformClick()
        ' Aceptar returns nothing in Tag, and the reason appears as an error on the withheld
        ' field.
        Assert.Null(frm.Tag)
        Assert.Equal("No corresponde retener: el importe no supera el mínimo", frm.ErrorProvider1.GetError(frm.txtRetenido))
        frm.Close()
    End Sub

    <Fact>
    Public Sub LosPagosYRetencionesDelMesSeDescuentan()
        ' An order already paid this month: 200000 with 100 withheld.
        Dim op = OrdenDeProveedorInscripto()
        ' An earlier order of the same supplier this month, with a 200000 line and 100 already
        ' withheld under withholding 1.
        Dim previa As New orden_pago With {.proveedor_id = op.proveedor_id, .empresa_id = 1, .fechahora = ClsMain.FechaHoy, .nro_orden = "1"}
        previa.Insert(Sesion.getConn, Nothing)
        Call New orden_pago_linea With {.orden_pago_id = previa.id, .importe = 200000, .descripcion = "FACTURA"}.Insert(Sesion.getConn, Nothing)
        Call New orden_pago_retencion With {.orden_pago_id = previa.id, .retencion_id = 1, .importe_neto = 200000, .importe_retenido = 100, .fecha = ClsMain.FechaHoy}.Insert(Sesion.getConn, Nothing)

        Dim cls As New ClsRetenciones With {.OrdenPago = op}
        ' CalculosIniciales runs on the order before the withholding to apply is set.
        cls.CalculosIniciales()
        cls.OrdenPagoRetencion = New orden_pago_retencion With {.retencion_id = 1, .Retencion = retencion.FillById(1, Sesion.getConn)}
        ' (200000 + 100000 - 224000) * 2% - 100 already withheld.
        Assert.Equal(CDec(1420), cls.CalcularRetencion(100000))
        ' A supplier not registered pays 10% of this payment alone.
        op.Proveedor.condimpgan = "NO"
        Assert.Equal(CDec(10000), cls.CalcularRetencion(100000))
    End Sub
End Class
