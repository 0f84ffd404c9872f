' Stand-in for the Zalritix payment gateway client (modWebServices.ClsZalritix), a server not
' reachable here. The gateway's own record of each payment's state is kept in memory
' (RegistrarOperacion is what the gateway learns from the web store); the invoices and payments
' come from the database, and a payment counts as registered once a receipt names it in its
' adicional pago_zalritix_id.
Imports modEntities
Imports MySql.Data.MySqlClient

Public Class ClsZalritix

    Public Shared Property strMensajes As String = ""
    Public Shared Property strMjeLocal As String = ""
    Public Shared Property lstFactura As New List(Of factura)
    Public Shared Property lstPago As New List(Of pago)

    ''' <summary>The gateway's state of each payment (pago id): APROBADO, RECHAZADO, PENDIENTE...</summary>
    Private Shared ReadOnly Operaciones As New Dictionary(Of Integer, String)

    ''' <summary>The gateway records the state of a payment made through it.</summary>
    Public Shared Sub RegistrarOperacion(pago_id As Integer, estado As String)
        Operaciones(pago_id) = estado.ToUpper
    End Sub

    Public Shared Sub EscribirLinea(linea As String)
        strMensajes &= linea & vbCrLf
        strMjeLocal &= linea & vbCrLf
    End Sub

    ''' <summary>Invoices with payments the gateway approved that no receipt registered yet.</summary>
    Public Shared Sub BuscarPagosConfirmados()
        Dim conn = ClsMain.Conexion()
        Dim registrados As New HashSet(Of Integer)
        Using cmd As New MySqlCommand("SELECT JSON_VALUE(adicionales, '$.pago_zalritix_id') FROM recibo WHERE anulado = 0 AND JSON_VALUE(adicionales, '$.pago_zalritix_id') IS NOT NULL", conn, ClsMain.TransaccionAbierta())
            Using rd = cmd.ExecuteReader()
                While rd.Read()
                    registrados.Add(CInt(rd.GetString(0)))
                End While
            End Using
        End Using
        Dim aprobados = Operaciones.Where(Function(o) o.Value = "APROBADO" AndAlso Not registrados.Contains(o.Key)).Select(Function(o) o.Key).ToList
        lstPago = pago.FillListByIds(aprobados, conn).Where(Function(p) p.factura_id > 0).ToList
        lstFactura = factura.FillListByIds(lstPago.Select(Function(p) p.factura_id).Distinct.ToList, conn)
    End Sub

    ''' <summary>Works in the invoice's branch from now on.</summary>
    Public Shared Sub SetearVariablesSesion(suc As sucursal)
        If suc Is Nothing OrElse suc.id = 0 OrElse ClsVariablesSesion.Instancia.Sucursal.id = suc.id Then Return
        ClsVariablesSesion.Instancia.Sucursal = suc
        ClsEnumerados.Instancia.lstPtoVtaSucursal = Nothing
    End Sub

    ''' <summary>Asks the gateway whether it accepted the payment.</summary>
    Public Shared Function PagoAceptado(pa As pago, ByRef strError As String) As Boolean
        Dim estado As String = Nothing
        If Not Operaciones.TryGetValue(pa.id, estado) Then
            strError = "La pasarela no registra el pago " & pa.id & "."
            Return False
        End If
        If estado <> "APROBADO" Then
            strError = "La pasarela informa el pago " & pa.id & " en estado " & estado & "."
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' The receipt that registers the payment: the invoice's branch collection point of sale of its
    ''' colour, one line against the client's debt of the invoice and one payment of the same
    ''' form. Nothing when the invoice has no debt entry or the branch no such point of sale.
    ''' </summary>
    Public Shared Function ReciboFromPago(pa As pago) As recibo
        Dim conn = ClsMain.Conexion()
        Dim fac = pa.Factura
        Dim pv = pto_vta.FillListBySucursal(fac.sucursal_id, conn).
            Where(Function(p) p.pto_vta_grupo_id = pto_vta_grupo.Cobranza AndAlso p.conciliado = fac.conciliado AndAlso Not p.v_Baja).
            OrderBy(Function(p) p.orden).FirstOrDefault
        If pv Is Nothing Then
            EscribirLinea("La sucursal de la factura no tiene punto de venta de cobranza.")
            Return Nothing
        End If
        Dim deuda = libro_diario.FillListByProceso(fac.proceso_id, conn).FirstOrDefault(Function(l) l.entidad_id = fac.entidad_id AndAlso l.debe > 0)
        If deuda Is Nothing Then
            EscribirLinea("La factura no tiene asiento de deuda del cliente.")
            Return Nothing
        End If
        Dim r As New recibo With {.cliente_id = fac.entidad_id, .fechahora = ClsMain.FechaHora, .sucursal_id = fac.sucursal_id,
                                  .usuario_id = ClsVariablesSesion.Instancia.Usuario.id, .pto_vta_id = pv.id, .PtoVta = pv, .tipo = "X",
                                  .tipo_recibo = "COBRANZA", .conciliado = fac.conciliado, .observaciones = "Pago Zalritix " & pa.id}
        r.nro_recibo = pv.vNro & "-" & r.ReturnLastNro().ToString("00000000")
        r.setAdicional("pago_zalritix_id", pa.id)
        r.lst_ReciboLinea = New List(Of recibo_linea) From {
            New recibo_linea With {.factura_id = fac.id, .comprobante = fac.vNroComprobanteContable, .cuenta_id = deuda.cuenta_id,
                                   .moneda_id = deuda.moneda_id, .importe = pa.importe, .vencimiento = deuda.vencimiento, .cuota = deuda.cuota,
                                   .descripcion = "Cbte. " & fac.nro_factura}}
        r.lst_Pago = New List(Of pago) From {New pago With {.importe = pa.importe, .forma_pago_id = pa.forma_pago_id, .Forma_pago = pa.Forma_pago}}
        Return r
    End Function

    Public Shared Function CalcularDuracion(inicio As Date, fin As Date) As TimeSpan
        Return fin - inicio
    End Function

    ''' <summary>Writes the run's log to the user's documents (log_Zalritix.txt).</summary>
    Public Shared Sub GuardarLogPagos()
        IO.File.WriteAllText(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "log_Zalritix.txt"), strMensajes)
    End Sub
End Class
