Imports modEntities

''' <summary>Receipt of a bank operation: its header, and its cheques and banknotes as rows.</summary>
Public Class rptBancoOperacion
    Inherits Telerik.Reporting.Report

    ''' <summary>
    ''' Supplies the company and branch for the first header line; it is set once in the
    ''' constructor.
    ''' </summary>
    Private ReadOnly Sesion As ClsVariablesSesion

    Public Sub New(ses As ClsVariablesSesion)
        Sesion = ses
        Name = "rptBancoOperacion"
        DocumentName = "Comprobante de Operación Bancaria"
    End Sub

    ''' <summary>
    ''' Clears the header first, so a second call for another operation keeps none of the earlier
    ''' lines. The deferred date is added to the amount line only when it is not empty.
    ''' </summary>
    Public Sub CargarDatos(bo As banco_operacion)
        Encabezado.Clear()
        Encabezado.Add(Sesion.Empresa.razonsocial & " - " & Sesion.Sucursal.nombre)
        Encabezado.Add("Operación Nro: " & bo.id & "   Tipo: " & bo.vTipo & "   Fecha: " & bo.fechahora.ToString("dd/MM/yyyy HH:mm"))
        Encabezado.Add("Origen: " & bo.vOrigen)
        Encabezado.Add("Destino: " & bo.vDestino)
        Encabezado.Add("Importe: " & bo.vMonedaSimbolo & " " & bo.importe.ToString("N2") &
                       If(bo.vFecha_diferida <> "", "   Fecha diferida: " & bo.vFecha_diferida, ""))
        Encabezado.Add("Referencia: " & bo.nro_referencia & "   Realizó: " & bo.vRealizaAyN)
        If bo.observacion <> "" Then Encabezado.Add("Observación: " & bo.observacion)
        ' Cheques come first and banknotes after. Both anonymous shapes share property names and
        ' types, which lets AddRange put banknotes into the cheque list. A banknote row shows its
        ' currency symbol in the bank column and its denomination as the amount.
        Dim filas = bo.lst_BancoOperacionCheque.Select(Function(c) New With {.Detalle = "Cheque " & c.vPertenece, .Numero = c.v_comprobante,
                                                                             .Banco = c.v_banco, .Importe = c.v_importe}).ToList
        filas.AddRange(bo.v_lst_Billete.Select(Function(b) New With {.Detalle = "Billete", .Numero = b.nro_serie,
                                                                     .Banco = b.v_monedaBaseSimbolo, .Importe = b.denominacion}))
        DataSource = filas
    End Sub
End Class
