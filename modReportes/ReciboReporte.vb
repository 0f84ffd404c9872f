Imports modEntities

''' <summary>The parts every receipt report shows: its header lines and its rows (lines, then payments).</summary>
Friend Module ReciboReporte

    ''' <summary>
    ''' Builds the receipt's header lines in print order. The company line appears only when
    ''' conEmpresa is set and a session instance exists, and its branch comes from the receipt
    ''' rather than the session. An empty observaciones adds no concept line, and a cancelled
    ''' receipt gets a marker line just before the total.
    ''' </summary>
    Friend Function Encabezado(r As recibo, Optional conEmpresa As Boolean = True) As List(Of String)
        Dim lst As New List(Of String)
        If conEmpresa AndAlso ClsVariablesSesion.Instancia IsNot Nothing Then
            lst.Add(ClsVariablesSesion.Instancia.Empresa.razonsocial & " - " & r.Sucursal.nombre)
        End If
        lst.Add("Recibo " & r.tipo & " Nro: " & r.nro_recibo & "   Fecha: " & r.fechahora.ToString("dd/MM/yyyy"))
        lst.Add("Cliente: " & r.Cliente.ApeyNom & "   Cobrador: " & r.Usuario.ApeyNom)
        If r.observaciones <> "" Then lst.Add("Concepto: " & r.observaciones)
        If r.vEstaAnulado Then lst.Add("*** ANULADO ***")
        lst.Add("Total: " & r.v_total.ToString("N2"))
        Return lst
    End Function

    ''' <summary>One row per line (grouped by voucher when agrupado) and one per payment.</summary>
    Friend Function Filas(r As recibo, agrupado As Boolean) As List(Of FilaRecibo)
        Dim lst As New List(Of FilaRecibo)
        If agrupado Then
            ' When grouped, lines that share a voucher become one row with the voucher as key, the
            ' first line's description and the summed amount. For example, two lines of voucher A
            ' for 100 and 50 give one row of 150.
            lst.AddRange(r.lst_ReciboLinea.GroupBy(Function(l) l.comprobante).Select(Function(g) New FilaRecibo With {
                .Recibo = r.nro_recibo, .Tipo = "CONCEPTO", .Detalle = g.First.descripcion, .Comprobante = g.Key, .Importe = g.Sum(Function(l) l.importe)}))
        Else
            lst.AddRange(r.lst_ReciboLinea.Select(Function(l) New FilaRecibo With {
                .Recibo = r.nro_recibo, .Tipo = "CONCEPTO", .Detalle = l.descripcion, .Comprobante = l.comprobante, .Importe = l.importe}))
        End If
        ' Payments follow the concept rows whatever the grouping. A payment flagged vuelto is
        ' labelled as change, and payment rows carry no voucher.
        lst.AddRange(r.lst_Pago.Select(Function(p) New FilaRecibo With {
            .Recibo = r.nro_recibo, .Tipo = If(p.vuelto, "VUELTO", "PAGO"), .Detalle = p.vFormaPago, .Comprobante = "", .Importe = p.importe}))
        Return lst
    End Function
End Module

''' <summary>A printed row of a receipt.</summary>
Public Class FilaRecibo
    Public Property Recibo As String
    Public Property Tipo As String
    Public Property Detalle As String
    Public Property Comprobante As String
    Public Property Importe As Decimal
End Class
