Imports modEntities

''' <summary>The receipt twice on one sheet: original for the client, duplicate for the company.</summary>
Public Class rptReciboOriginalDuplicado
    Inherits Telerik.Reporting.Report

    Public Sub New()
        Name = "rptReciboOriginalDuplicado"
        DocumentName = "Recibo (Original - Duplicado)"
    End Sub

    Public Sub CargarDatos(r As recibo, Optional agrupado As Boolean = False)
        Encabezado = ReciboReporte.Encabezado(r)
        Dim filas = ReciboReporte.Filas(r, agrupado)
        DataSource = {"ORIGINAL", "DUPLICADO"}.SelectMany(Function(c) filas.Select(Function(f) New With {.Copia = c, f.Tipo, f.Detalle, f.Comprobante, f.Importe})).ToList
    End Sub
End Class
