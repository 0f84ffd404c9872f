Imports modEntities

''' <summary>The receipt in a narrow ticket: voucher and amount per row.</summary>
Public Class rptReciboTicket
    Inherits Telerik.Reporting.Report

    Public Sub New()
        Name = "rptReciboTicket"
        DocumentName = "Recibo Ticket"
    End Sub

    Public Sub CargarDatos(r As recibo)
        Encabezado = ReciboReporte.Encabezado(r, False)
        DataSource = ReciboReporte.Filas(r, True).Select(Function(f) New With {f.Detalle, f.Importe}).ToList
    End Sub
End Class
