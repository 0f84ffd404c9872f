Imports modEntities

''' <summary>A supplier payment order: what it pays (one row per line) and how (one row per payment and withholding).</summary>
Public Class rptOrdenPagoProveedor
    Inherits Telerik.Reporting.Report

    ''' <summary>
    ''' Protected so the detailed subclass can read the same session when it builds the header.
    ''' </summary>
    Protected ReadOnly Sesion As ClsVariablesSesion

    Public Sub New(ses As ClsVariablesSesion)
        Sesion = ses
        Name = "rptOrdenPagoProveedor"
        DocumentName = "Orden de Pago"
    End Sub

    ''' <summary>
    ''' Both payment order reports use this header. The paid figure adds every payment's
    ''' ImportePeso, so withholdings are not counted in it.
    ''' </summary>
    Protected Sub CargarEncabezado(op As orden_pago)
        Encabezado.Clear()
        Encabezado.Add(Sesion.Empresa.razonsocial & " - " & Sesion.Sucursal.nombre)
        Encabezado.Add("Orden de Pago Nro: " & op.vNroOrden & "   Fecha: " & op.fechahora.ToString("dd/MM/yyyy"))
        Encabezado.Add("Proveedor: " & op.ProvRazonSocial)
        Encabezado.Add("Total: " & op.v_total_orden.ToString("N2") & "   Pagado: " & op.lst_PagoProv.Sum(Function(p) p.ImportePeso).ToString("N2"))
    End Sub

    ''' <summary>
    ''' Overridable: the detailed report replaces the rows but reuses the header through
    ''' CargarEncabezado.
    ''' </summary>
    Public Overridable Sub CargarDatos(op As orden_pago)
        CargarEncabezado(op)
        ' Rows go in a fixed order: the order's lines, then payments, then withholdings. The three
        ' shapes share property names and types, so they form a single list for the data source.
        Dim filas = op.lst_OrdenPagoLinea.Select(Function(l) New With {.Concepto = "Comprobante", .Detalle = l.descripcion,
                                                                       .Fecha = l.fecha.ToString("dd/MM/yyyy"), .Importe = l.importe}).ToList
        filas.AddRange(op.lst_PagoProv.Select(Function(p) New With {.Concepto = "Pago", .Detalle = p.nombre_forma_pago,
                                                                    .Fecha = p.fecha.ToString("dd/MM/yyyy"), .Importe = p.ImportePeso}))
        filas.AddRange(op.lst_OrdenPagoRetencion.Select(Function(r) New With {.Concepto = "Retención", .Detalle = r.v_RetencionNombre,
                                                                              .Fecha = r.fecha.ToString("dd/MM/yyyy"), .Importe = r.importe_retenido}))
        DataSource = filas
    End Sub
End Class
