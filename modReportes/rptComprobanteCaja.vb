Imports modEntities

''' <summary>
''' The receipt of a register movement: the rows of the shift that share the group of the one
''' given (a closing, a transfer, a fondo...), or that one alone when it has no group.
''' </summary>
Public Class rptComprobanteCaja
    Inherits Telerik.Reporting.Report

    Public Sub New()
        Name = "rptComprobanteCaja"
        DocumentName = "Comprobante de Caja"
    End Sub

    Public Sub CargarDatos(cfp As caja_forma_pago)
        Dim op = cfp.CajaOperacion
        Dim filas = If(cfp.vIdGrupoAdic <> 0 AndAlso op.id > 0,
                       op.lstCajaFormaPago.FindAll(Function(x) x.vIdGrupoAdic = cfp.vIdGrupoAdic),
                       New List(Of caja_forma_pago) From {cfp})
        Encabezado.Clear()
        Encabezado.Add("Caja: " & op.vCaja & "   Turno: " & op.nro_caja_operacion & "   Usuario: " & op.vUsuario)
        Encabezado.Add("Apertura: " & op.apertura.ToString("g") & If(op.vCerrada, "   Cierre: " & op.vFechaCierre, ""))
        For Each tipo In filas.Select(Function(x) x.tipo).Distinct()
            Encabezado.Add("Total " & tipo & ": " & filas.Where(Function(x) x.tipo = tipo).Sum(Function(x) x.importe).ToString("N2"))
        Next
        DataSource = filas.OrderBy(Function(x) x.tipo).Select(Function(x) New With {.Tipo = x.tipo, .FormaPago = x.vFormaPago,
                                                                                    .Importe = x.importe, .Transferencia = x.vTransferenciaNro,
                                                                                    .Fecha = x.fechahora}).ToList
    End Sub
End Class
