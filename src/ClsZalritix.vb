' Turns confirmed online payments into receipts. After BuscarPagosConfirmados runs, the routine
' reads the invoices in lstFactura and the payments in lstPago. For each invoice it sets the
' session for that invoice's branch and gathers the invoice's payments. Each accepted payment then
' becomes a receipt, which ClsCobranzas persists in its own transaction. Progress and errors are
' written with EscribirLinea, and GuardarLogPagos stores the log at the end.
Imports modEntities

Public Class ClsZalritix
    Inherits modWebServices.ClsZalritix

    ''' <summary>
    ''' strErrores is only appended to, on a failed receipt, so any text the caller passed in is
    ''' kept.
    ''' </summary>
    Public Shared Sub RegistrarPagosConfirmados(ByRef strErrores As String)
        strMensajes = ""
        Dim inicio As Date = ClsVariablesSesion.Instancia.FechaHora

        EscribirLinea($"Inicio: {inicio}")
        EscribirLinea("")

        EscribirLinea(vbCrLf)
        EscribirLinea("Buscando facturas con pago aprobado pendiente de registro..." & vbCrLf)
        BuscarPagosConfirmados()
        EscribirLinea("Se encontraron " & lstFactura.Count & " facturas para procesar." & vbCrLf)

        'cobranza
        Dim cob As New ClsCobranzas
        For Each fact In lstFactura
            EscribirLinea($"* Procesando Factura Nro {fact.nro_factura} de {fact.vEntidadApeYNom}")

            ' The session is switched before the invoice's payments are processed, so the receipts
            ' are created under that invoice's branch.
            SetearVariablesSesion(fact.Sucursal)
            ' Example: an invoice with id 7 gets only the payments whose factura_id is 7.
            fact.lst_Pago = lstPago.FindAll(Function(x As pago) (x.factura_id = fact.id))

            'Recorro los pagos de la misma factura
            For Each pa In fact.lst_Pago
                strMjeLocal = ""
                Dim strError As String = ""
                If PagoAceptado(pa, strError) Then
                    'Creo el recibo
                    Dim rec As recibo = ReciboFromPago(pa)
                    ' When ReciboFromPago returns Nothing, the payment is skipped with no message.
                    If rec IsNot Nothing Then
                        cob.Recibo = rec
                        Dim exito As Boolean = False
                        ' Each receipt gets its own transaction, so a failure rolls back only that
                        ' receipt and the loop moves on to the next payment.
                        ClsVariablesSesion.Instancia.IniciarTrn()
                        Try
                            cob.PersistirCobranza(True)
                            ClsVariablesSesion.Instancia.getTrn.Commit()
                            exito = True
                        Catch ex As Exception
                            ClsVariablesSesion.Instancia.getTrn.Rollback()
                            EscribirLinea($"No se pudo crear el recibo. Detalles: {vbCrLf}{ex.Message}")
                            strErrores &= $"Factura Nro {fact.nro_factura}: No se pudo crear el recibo. Detalles: {ex.Message}{vbCrLf}"
                        End Try
                        If exito Then
                            EscribirLinea($"*** EXITO! Creado el Recibo Nro {rec.nro_recibo}.")
                            EscribirLinea("------------------")
                        End If
                    End If
                Else
                    EscribirLinea($"El pago no se encuentra aceptado. Detalles: {vbCrLf}{strError}")
                End If
                strMjeLocal = ""
            Next
        Next
        Dim fin As Date = ClsVariablesSesion.Instancia.FechaHora
        Dim duracion As TimeSpan = CalcularDuracion(inicio, fin)
        EscribirLinea($"********************* PROCESO TERMINADO {fin} - Duración: {duracion.ToString} *********************")
        EscribirLinea("")
        GuardarLogPagos()
    End Sub
End Class
