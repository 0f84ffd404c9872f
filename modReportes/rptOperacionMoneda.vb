Imports modEntities

''' <summary>Receipt of a purchase or sale of foreign currency: its header and one row per payment.</summary>
Public Class rptOperacionMoneda
    Inherits Telerik.Reporting.Report

    ''' <summary>
    ''' Used only for the company name; the branch on the first header line comes from the operation
    ''' itself.
    ''' </summary>
    Private ReadOnly Sesion As ClsVariablesSesion

    Public Sub New(ses As ClsVariablesSesion)
        Sesion = ses
        Name = "rptOperacionMoneda"
        DocumentName = "Comprobante de Operación de Moneda Extranjera"
    End Sub

    Public Sub CargarDatos(om As operacion_moneda)
        ' Clearing first lets a second load start fresh. The cancelled mark goes on the number
        ' line only for an annulled operation.
        Encabezado.Clear()
        Encabezado.Add(Sesion.Empresa.razonsocial & " - " & om.vSucursal)
        Encabezado.Add(om.tipo & " DE MONEDA EXTRANJERA Nro: " & om.nro_operacion & "   Fecha: " & om.fecha.ToString("dd/MM/yyyy") &
                       If(om.vAnulada, "   ANULADA", ""))
        Encabezado.Add("Cliente: " & om.vAyN)
        ' IVA and suntuario are printed with two decimals and a percent sign, next to the amount
        ' in the operation's own currency symbol.
        Encabezado.Add("Moneda: " & om.vMoneda & "   Importe: " & om.Moneda.simbolo & " " & om.importe.ToString("N2") &
                       "   IVA: " & om.iva.ToString("N2") & "%   Suntuario: " & om.suntuario.ToString("N2") & "%")
        Encabezado.Add("Realizó: " & om.vUsuarioAyN)
        ' Builds one row per operation line, with its rate and the amount it pays.
        DataSource = om.lstOperacionMonedaLinea.Select(Function(l) New With {.FormaPago = l.vFormaPago, .Importe = l.importe,
                                                                             .Cotizacion = l.cotizacion, .ImportePago = l.vImportePago}).ToList
    End Sub
End Class
