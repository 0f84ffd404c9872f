Imports modEntities

''' <summary>Receipts printed on the pre-printed form, one after another.</summary>
Public Class rptRecibosMasivosSyribex
    Inherits Telerik.Reporting.Report

    Public Sub New()
        Name = "rptRecibosMasivosSyribex"
        DocumentName = "Recibos"
    End Sub

    ''' <summary>cantEspacios blank lines go first; conLogo adds the company; mostrarObserv the concept.</summary>
    Public Sub CargarDatos(lst As List(Of recibo), cantEspacios As Integer, conLogo As Boolean, mostrarObserv As Boolean, ReciboDirecto As Boolean, copias As Integer)
        Encabezado = Enumerable.Repeat("", Math.Max(cantEspacios, 0)).ToList
        If conLogo AndAlso ClsVariablesSesion.Instancia IsNot Nothing Then Encabezado.Add(ClsVariablesSesion.Instancia.Empresa.razonsocial)
        DataSource = lst.SelectMany(Function(r) ReciboReporte.Filas(r, True).Select(Function(f) New With {
            f.Recibo, .Fecha = r.fechahora.ToString("dd/MM/yyyy"), .Cliente = r.Cliente.ApeyNom, f.Detalle, f.Importe,
            .Concepto = If(mostrarObserv, r.observaciones, "")})).ToList
    End Sub
End Class
