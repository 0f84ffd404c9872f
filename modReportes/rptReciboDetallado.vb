Imports modEntities

''' <summary>The receipt with every line and payment.</summary>
Public Class rptReciboDetallado
    Inherits Telerik.Reporting.Report

    Public Sub New(Optional ses As ClsVariablesSesion = Nothing)
        Name = "rptReciboDetallado"
        DocumentName = "Recibo"
    End Sub

    ''' <summary>
    ''' Header and rows come from ReciboReporte, with the company line included. By default agrupado
    ''' gives one row per line rather than per voucher.
    ''' </summary>
    Public Sub CargarDatos(r As recibo, Optional agrupado As Boolean = False)
        Encabezado = ReciboReporte.Encabezado(r)
        DataSource = ReciboReporte.Filas(r, agrupado)
    End Sub
End Class
