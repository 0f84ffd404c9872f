Imports modEntities

''' <summary>The receipts no rendición took yet, of the collectors and clients given.</summary>
Public Class rptListadoRecibosPendientes
    Inherits Telerik.Reporting.Report

    Public Sub New()
        Name = "rptListadoRecibosPendientes"
        DocumentName = "Listado de Recibos Pendientes de Rendición"
    End Sub

    ''' <summary>desde/hasta Nothing: no date limit; lstClienteIds Nothing: any client.</summary>
    Public Sub CargarDatos(desde As Date?, hasta As Date?, lstUsuarioIds As List(Of Integer), lstClienteIds As List(Of Integer))
        ' Each Nothing date is passed to the query as Date.MinValue. The empty string, the Nothing
        ' argument and both id lists go through as they stand.
        Dim lst = recibo.FillListByPendientes(ClsMain.Conexion(), "", lstUsuarioIds, Nothing, lstClienteIds,
                                              If(desde, Date.MinValue), If(hasta, Date.MinValue))
        Encabezado.Clear()
        ' The count and total are taken from the same loaded list the rows are built from, so
        ' header and rows agree.
        Encabezado.Add("Recibos: " & lst.Count & "   Total: " & lst.Sum(Function(r) r.v_total).ToString("N2"))
        DataSource = lst.Select(Function(r) New With {.Recibo = r.nro_recibo, .Fecha = r.fechahora.ToString("dd/MM/yyyy"), .Cliente = r.Cliente.ApeyNom,
                                                     .Cobrador = r.vCobrador, .Pagos = r.vDetallePagos, .Total = r.v_total}).ToList
    End Sub
End Class
