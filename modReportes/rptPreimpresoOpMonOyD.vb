Imports modEntities

''' <summary>The pre-printed form of a reconciled currency purchase: the fields it fills, one row each.</summary>
Public Class rptPreimpresoOpMonOyD
    Inherits Telerik.Reporting.Report

    Public Sub New()
        Name = "rptPreimpresoOpMonOyD"
        DocumentName = "Boleto de Compra de Moneda Extranjera"
    End Sub

    Public Sub CargarDatos(om As operacion_moneda)
        Encabezado.Clear()
        Encabezado.Add("Boleto Nro: " & om.nro_operacion & "   Fecha: " & om.fecha.ToString("dd/MM/yyyy"))
        ' Adds the pesos of every line's payment; this is both the printed total and the numerator
        ' of the rate.
        Dim pesos = om.lstOperacionMonedaLinea.Sum(Function(l) l.Pago.ImportePesos)
        ' Each field is its own row, in the order the form prints them. The rate is pesos divided
        ' by the foreign amount to four decimals, so 1,000 units for 350,000 pesos give 350. An
        ' amount of 0 prints "0" instead of dividing.
        DataSource = New List(Of Object) From {
            New With {.Campo = "Nombre", .Valor = om.vAyN},
            New With {.Campo = "Documento", .Valor = om.Entidad.nro_documento.ToString},
            New With {.Campo = "Operación", .Valor = om.tipo},
            New With {.Campo = "Moneda", .Valor = om.vMoneda},
            New With {.Campo = "Importe", .Valor = om.importe.ToString("N2")},
            New With {.Campo = "Cotización", .Valor = If(om.importe = 0, "0", (pesos / om.importe).ToString("N4"))},
            New With {.Campo = "Total en pesos", .Valor = pesos.ToString("N2")}}
    End Sub
End Class
