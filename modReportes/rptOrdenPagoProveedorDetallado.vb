Imports modEntities

''' <summary>A supplier payment order with each payment's detail: currency, amount, cheque and due date.</summary>
Public Class rptOrdenPagoProveedorDetallado
    Inherits rptOrdenPagoProveedor

    Public Sub New(ses As ClsVariablesSesion)
        MyBase.New(ses)
        Name = "rptOrdenPagoProveedorDetallado"
        DocumentName = "Orden de Pago (detallada)"
    End Sub

    ''' <summary>
    ''' Replaces the base rows entirely and calls only the shared header, so changes made to the
    ''' base CargarDatos do not reach this report.
    ''' </summary>
    Public Overrides Sub CargarDatos(op As orden_pago)
        CargarEncabezado(op)
        ' Voucher rows leave Moneda and Cheque empty so they match the payment shape. The line's
        ' date is shown under Vencimiento.
        Dim filas = op.lst_OrdenPagoLinea.Select(Function(l) New With {.Concepto = "Comprobante", .Detalle = l.descripcion, .Moneda = "",
                                                                       .Cheque = "", .Vencimiento = l.fecha.ToString("dd/MM/yyyy"), .Importe = l.importe}).ToList
        filas.AddRange(op.lst_PagoProv.Select(Function(p) New With {.Concepto = "Pago", .Detalle = p.nombre_forma_pago, .Moneda = p.MonedaImporte,
                                                                    .Cheque = If(p.ChequeMovimiento.cheque_id > 0, p.ChequeMovimiento.Cheque.nro_cheque.ToString, ""),
                                                                    .Vencimiento = If(p.vencimiento_cheque.HasValue, p.vencimiento_cheque.Value.ToString("dd/MM/yyyy"), ""),
                                                                    .Importe = p.ImportePeso}))
        ' A withholding's detail joins its name and number with a space, and its date also goes
        ' under Vencimiento.
        filas.AddRange(op.lst_OrdenPagoRetencion.Select(Function(r) New With {.Concepto = "Retención", .Detalle = r.v_RetencionNombre & " " & r.nro_retencion,
                                                                              .Moneda = "", .Cheque = "", .Vencimiento = r.fecha.ToString("dd/MM/yyyy"),
                                                                              .Importe = r.importe_retenido}))
        DataSource = filas
    End Sub
End Class
