' Turns a collection receipt (Recibo) into journal entries, reconciles it, and voids it.
' PagoContable builds debit entries for the payments and credit entries for the receipt lines. A
' payment may become several entries, split by instalment, or by branch for advance credits
' through definirIdSucursalCreditoFavor. PagoContable posts the whole list with
' libro_diario.AsientoContable and then links third-party cheque movements to their posted
' entries. AnularReciboControles chooses the cash operation and calls AnularRecibo, which asks for
' confirmation, logs, records a void process, re-inserts the receipt's entries with both sides
' negated and undoes cards, cheques and supplier payment orders, all through the shared getConn
' and gettrn. Option Compare Text makes = and <> on strings ignore case, but String.Contains stays
' case-sensitive, hence the ToLower and ToUpper calls before Contains.
Option Compare Text

Imports modEntities
Imports modFunciones
Imports System.Windows.Forms

Partial Public Class ClsCobranzas
    Inherits ClsMain

    ''' <summary>
    ''' Splits the debit only when the payment's form is the first one whose name contains CREDITO A
    ''' FAVOR (First throws if there is none) and the customer's credit balance on that account is
    ''' less than the payment. The split makes clones of diario, one per branch and balance kind,
    ''' each capped at what remains. Example: payment 100, with 40 pending and 30 booked in the
    ''' session branch and 20 pending in another branch, gives entries of 40 (conciliado), 30 (not
    ''' conciliado) and 20.
    ''' </summary>
    Private Sub definirIdSucursalCreditoFavor(ByVal p As pago, ByRef diario As libro_diario, ByRef lstDiario As List(Of libro_diario))
        If p.forma_pago_id = ClsEnumerados.Instancia.Formas_Pago.First(Function(x) x.nombre.ToUpper.Contains("CREDITO A FAVOR")).id Then
            Dim moneda_id As Integer = diario.moneda_id
            ' Entries of diario's process in diario's currency, passed as lst to every balance
            ' query below.
            Dim lstdiarioSaldoFavorCliente = libro_diario.FillListByProceso(diario.proceso_id, getConn).FindAll(Function(fx) fx.moneda_id = moneda_id)
            ' pendientes True and False give the two balance kinds, and both are negated so a
            ' credit balance comes out positive; their sum is what the payment is compared
            ' against.
            Dim saldoPesos = libro_diario.getSaldoAFecha(ClsVariablesSesion.Instancia.getConn, p.Forma_pago.cuenta_id, entidad_id:=p.Recibo.Cliente.entidad_id, pendientes:=True, lst:=lstdiarioSaldoFavorCliente) * -1
            Dim saldoLibros = libro_diario.getSaldoAFecha(ClsVariablesSesion.Instancia.getConn, p.Forma_pago.cuenta_id, entidad_id:=p.Recibo.Cliente.entidad_id, pendientes:=False, lst:=lstdiarioSaldoFavorCliente) * -1
            Dim saldoTotal As Decimal = saldoPesos + saldoLibros
            Dim importeACompensar As Decimal = 0
            Dim sucursal_id As Integer = 0
            If p.ImportePesos > 0 AndAlso saldoTotal < p.ImportePesos Then
                importeACompensar = p.ImportePesos
                Dim lst_sucursal_ids As New List(Of Integer)
                Dim lst_sucursales As New List(Of sucursal)
                ' The session's branch goes first so its balance is used before any other
                ' branch's.
                lst_sucursales.Add(ClsVariablesSesion.Instancia.Sucursal)
                lst_sucursales.AddRange(ClsVariablesSesion.Instancia.Empresa.Sucursales.FindAll(Function(x) x.id <> ClsVariablesSesion.Instancia.Sucursal.id).ToList)
                For Each suc As sucursal In lst_sucursales
                    ' The list is cleared at the end of each pass, so each query sees only the
                    ' current branch.
                    lst_sucursal_ids.Add(suc.id)
                    If importeACompensar > 0 Then
                        saldoPesos = libro_diario.getSaldoAFecha(ClsVariablesSesion.Instancia.getConn, p.Forma_pago.cuenta_id, entidad_id:=p.Recibo.Cliente.entidad_id, pendientes:=True, lst:=lstdiarioSaldoFavorCliente, lst_sucursal_ids:=lst_sucursal_ids) * -1
                        If saldoPesos > 0 Then
                            ' Each entry is capped at the amount still to cover.
                            If saldoPesos > importeACompensar Then
                                diario.debe = importeACompensar
                            Else
                                diario.debe = saldoPesos
                            End If
                            diario.sucursal_id = suc.id
                            diario.conciliado = True
                            ' Cloned because diario is rewritten for the next entry; entries from
                            ' the pending balance are marked conciliado, entries from the booked
                            ' balance are not.
                            lstDiario.Add(diario.Clone)
                            ' Subtracts the whole balance rather than the capped amount, so once
                            ' the remainder reaches zero or below no further entries are added.
                            importeACompensar -= saldoPesos
                        End If
                        If importeACompensar > 0 Then
                            saldoLibros = libro_diario.getSaldoAFecha(ClsVariablesSesion.Instancia.getConn, p.Forma_pago.cuenta_id, entidad_id:=p.Recibo.Cliente.entidad_id, pendientes:=False, lst:=lstdiarioSaldoFavorCliente, lst_sucursal_ids:=lst_sucursal_ids) * -1
                            If saldoLibros > 0 Then
                                If saldoLibros > importeACompensar Then
                                    diario.debe = importeACompensar
                                Else
                                    diario.debe = saldoLibros
                                End If
                                diario.sucursal_id = suc.id
                                diario.conciliado = False
                                lstDiario.Add(diario.Clone)
                                importeACompensar -= saldoLibros
                            End If
                        End If
                    End If
                    lst_sucursal_ids.Clear()
                Next
            Else
                ' The balance covers the payment, or the amount is not positive, so the entry
                ' stays whole.
                lstDiario.Add(diario)
            End If
        Else
            lstDiario.Add(diario)
        End If
    End Sub

    ''' <summary>
    ''' Marks the receipt conciliated, renumbers its process and lines, then calls ReAsiento in the
    ''' same transaction; nroReciboAnterior is used only in the log text.
    ''' </summary>
    Public Sub ConciliarRecibo(nroReciboAnterior As String)
        Try
            With Recibo
                .conciliado = True
                .Update(getConn, gettrn)
                ' The process takes the receipt's current number as its voucher.
                .Proceso.comprobante = .nro_recibo
                .Proceso.Update(getConn, gettrn)
                For Each R In .lst_ReciboLinea
                    With R
                        ' Each line gets its invoice number appended to the description and tipo
                        ' plus number as its voucher, so R.Factura must be loaded for every line.
                        .descripcion += " / " & R.Factura.nro_factura
                        .comprobante = R.Factura.tipo & " " & R.Factura.nro_factura
                        .Update(getConn, gettrn)
                    End With
                Next
                ReAsiento()

                Dim s As String = "Concilia Recibo: " & nroReciboAnterior & " -> " & Recibo.nro_recibo
                Dim l As New log("CONCILIAR RECIBO PRUEBA", "recibo", s)
                l.setAdicional("id", .id)
                l.Insert(getConn, gettrn)

            End With

        Catch ex As Exception
            ' Only the message is kept, so the caller gets a plain Exception without the original
            ' type or stack.
            Throw New Exception(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Posts the receipt in currency M, passing each peso amount through M.CotizarDePeso: payments
    ''' become debit entries, receipt lines become credit entries, and the whole list is posted in
    ''' one AsientoContable call.
    ''' </summary>
    Public Sub PagoContable(ByVal M As moneda)

        Dim _lstDiario As New List(Of libro_diario)
        Dim aCuenta As Decimal
        Dim Diario As New libro_diario

        ' Read once here and used only for receipt lines that already carry libro_diario_tmp.
        Dim _cuentaGastosPrestamos = parametro.GetValor("CUENTA GASTOS POR PRESTAMOS")
        Dim _cuentaBonificacionQuitaInteres = parametro.GetValor("CUENTA BONIFICACION POR QUITA DE INTERES")

        For Each p As pago In Recibo.lst_Pago
            ' A fresh entry for each payment, because earlier entries may still be held by the
            ' list or by a cheque movement.
            Diario = New libro_diario

            With Diario
                ' A linked bank account wins; transfers still to be settled use that account's 'a
                ' cobrar' account instead, and otherwise the payment form's account is used.
                If p.PagoCuenta.banco_sucursal_cuenta_id > 0 Then
                    If p.Forma_pago.tipo = "TRANSFERENCIA A RENDIR" Then 'Si es una transferencia a rendir ojo con la cuenta a cobrar
                        If p.PagoCuenta.Banco_sucursal_cuenta.Cuenta.acobrar <> 0 Then
                            .cuenta_id = p.PagoCuenta.Banco_sucursal_cuenta.Cuenta.acobrar
                            .vencimiento = p.PagoCuenta.fechahora 'para que lo tenga en cuenta al liberar el pago
                        Else
                            Throw New Exception("Falta configurar la Cuenta 'A Cobrar', en la cuenta elegida.")
                        End If
                    Else
                        .cuenta_id = p.PagoCuenta.Banco_sucursal_cuenta.cuenta_id
                        .vencimiento = p.PagoCuenta.fechahora
                    End If
                Else
                    .cuenta_id = p.Forma_pago.cuenta_id
                End If
                .debe = M.CotizarDePeso(p.ImportePesos)
                aCuenta = aCuenta + .debe
                .haber = 0
                .proceso_id = Recibo.proceso_id
                .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                .entidad_id = Recibo.cliente_id
                .moneda_id = M.id
                ' The entry inherits the receipt's conciliado flag.
                .conciliado = Recibo.conciliado
                ' Without the bank record's date above, the due date is today. The card, cheque,
                ' instalment and withholding branches below set their own.
                If .vencimiento = #1/1/1900# Then .vencimiento = FechaHoy
                .comprobante = Recibo.nro_recibo

                ' The card and cheque tests are separate Ifs outside the chain below, so those
                ' payments still reach the final Else and are added once.
                If p.Forma_pago.tipo.ToLower.Contains("tarjeta") Then
                    .cuenta_id = p.PagoTarjeta.Tarjeta_Cobro.Tarjeta.cuenta_id
                    .vencimiento = p.PagoTarjeta.FechadeCobro
                    .comprobante = p.PagoTarjeta.v_cuponLote
                End If

                If p.Forma_pago.tipo.ToLower.Contains("cheque") Then
                    .vencimiento = p.ChequeMovimiento.Cheque.vencimiento
                    .comprobante = p.ChequeMovimiento.Cheque.nro_cheque
                    ' Keeps the entry object on the cheque movement so that, after posting, its id
                    ' can be copied in the loop at the end.
                    p.ChequeMovimiento.LibroDiario = Diario
                End If

                ' Current-account payments expand into one clone per instalment. With 3
                ' instalments the due dates are vencimiento plus 0, 1 and 2 months, the first
                ' carries PrimerCuota and the others carry v_importe_cuota. With zero instalments
                ' no entry is added.
                If p.Forma_pago.tipo.ToLower.Contains("cta cte") Then
                    Dim i As Short

                    For i = 1 To p.PagoCtaCte.cuotas
                        .debe = M.CotizarDePeso(p.v_importe_cuota)
                        If i = 1 Then
                            .debe = M.CotizarDePeso(p.PrimerCuota)
                        End If
                        .cuota = i
                        .cuotas = p.PagoCtaCte.cuotas
                        .vencimiento = p.PagoCtaCte.vencimiento.AddMonths(i - 1)
                        _lstDiario.Add(Diario.Clone)
                    Next
                ElseIf p.Forma_pago.tipo.ToUpper.Contains("RETENCION") Then
                    .comprobante = p.PagoRetencion.nro_retencion
                    .cuenta_id = p.PagoRetencion.Retencion.cuenta_id
                    .vencimiento = p.PagoRetencion.fecha
                    _lstDiario.Add(Diario)
                ElseIf p.Forma_pago.tipo.ToUpper.Contains("ANTICIPO") Then
                    ' Advance payments may be split across branches by
                    ' definirIdSucursalCreditoFavor, which adds the entries itself.
                    definirIdSucursalCreditoFavor(p, Diario, _lstDiario)
                Else
                    _lstDiario.Add(Diario)

                End If

            End With
        Next

        ' Each receipt line becomes a credit entry for its converted subtotal.
        For Each rl As recibo_linea In Recibo.lst_ReciboLinea

            Dim conciliado As Boolean = Recibo.conciliado
            ' Lines tied to an invoice take the invoice's conciliado flag instead of the
            ' receipt's.
            If rl.factura_id > 0 Then conciliado = rl.Factura.conciliado

            If rl.libro_diario_tmp Is Nothing Then

                Dim _nrocomprobante As String = rl.comprobante
                ' Invoice lines use the invoice's accounting voucher number.
                If rl.factura_id > 0 Then _nrocomprobante = rl.Factura.vNroComprobanteContable

                Diario = New libro_diario(rl.cuenta_id, 0, M.CotizarDePeso(rl.vSubtotal), conciliado, rl.vencimiento, Recibo.proceso_id, Recibo.cliente_id, M.id, True, _nrocomprobante, rl.cuota)
                ' Lines whose description contains Seña (case-sensitive) post to the invoice's
                ' branch, so Factura must be loaded for them.
                If rl.descripcion.Contains("Seña") Then
                    Diario.sucursal_id = rl.Factura.sucursal_id
                End If
            Else

                ' When both parameters are numeric and the line is on the loan expense or interest
                ' discount account, the line is stamped with the receipt's number and date and
                ' saved, and the same values are copied onto libro_diario_tmp so the entry below
                ' uses them.
                If IsNumeric(_cuentaGastosPrestamos) And IsNumeric(_cuentaBonificacionQuitaInteres) AndAlso (rl.cuenta_id = _cuentaGastosPrestamos Or rl.cuenta_id = _cuentaBonificacionQuitaInteres) Then
                    rl.comprobante = Recibo.nro_recibo
                    rl.vencimiento = Recibo.fechahora
                    rl.Update(getConn, gettrn)
                    rl.libro_diario_tmp.comprobante = rl.comprobante
                    rl.libro_diario_tmp.vencimiento = rl.vencimiento

                End If

                Diario = New libro_diario(rl.cuenta_id, 0, M.CotizarDePeso(rl.vSubtotal), conciliado, rl.vencimiento, Recibo.proceso_id, Recibo.cliente_id, M.id, True, rl.libro_diario_tmp.comprobante, rl.libro_diario_tmp.cuota, rl.libro_diario_tmp.cuotas)
                ' Branch, voucher and instalment data come from libro_diario_tmp rather than from
                ' the session.
                Diario.sucursal_id = rl.libro_diario_tmp.sucursal_id
            End If
            _lstDiario.Add(Diario)
        Next

        ' Posts every entry in the caller's transaction before any cheque movement is linked.
        libro_diario.AsientoContable(_lstDiario, getConn, gettrn)

        'formas de pago cheque, con lo cual asigno el diario al cheque

        For Each p As pago In Recibo.lst_Pago.Where(Function(pg) pg.Forma_pago.tipo = "CHEQUE TERCERO" OrElse pg.Forma_pago.tipo = "E-CHEQ CHEQUE TERCERO").ToList
            ' Only third-party cheques are linked, and the = tests above ignore case under Option
            ' Compare Text; LibroDiario is the entry stored in the cheque branch earlier, now
            ' posted.
            p.ChequeMovimiento.libro_diario_id = p.ChequeMovimiento.LibroDiario.id
            p.ChequeMovimiento.InsertUpdate(getConn, gettrn)
        Next
    End Sub

    ''' <summary>
    ''' Builds an entry on the interest discount account for the negated line amount, dated and
    ''' numbered from the receipt, and adds it to LstDiario.
    ''' </summary>
    Private Sub QuitaInteresContable(ByVal rl As recibo_linea, ByRef LstDiario As List(Of libro_diario), ByVal M As moneda)
        Dim _cuentaBonificacionQuitaInteres = parametro.GetValor("CUENTA BONIFICACION POR QUITA DE INTERES", True)
        Dim Diario = New libro_diario(_cuentaBonificacionQuitaInteres, rl.importe * -1, 0, True, Recibo.fechahora, Recibo.proceso_id, Recibo.cliente_id, M.id, True, Recibo.nro_recibo)
        LstDiario.Add(Diario)
    End Sub

    ''' <summary>
    ''' Returns False and voids nothing when cash control is on and no cash operation is found for
    ''' the session's branch. Otherwise it voids the receipt, tied to that operation's id, or to 0
    ''' when cash control is off.
    ''' </summary>
    Public Function AnularReciboControles() As Boolean
        If caja.UsaControlDeCaja() Then
            Dim op = ClsCaja.OperacionQueAfectaACaja(ClsVariablesSesion.Instancia.Sucursal)
            If op Is Nothing OrElse op.id = 0 Then
                Return False
            Else
                AnularRecibo(op.id)
                Return True
            End If
        Else
            AnularRecibo()
            Return True
        End If
    End Function
    ''' <summary>
    ''' Voids without a cash operation, passing id 0.
    ''' </summary>
    Public Sub AnularRecibo()
        AnularRecibo(0)
    End Sub

    ''' <summary>
    ''' Each confirmation defaults to No, and declining throws before anything is written. After the
    ''' confirmations it logs, records a communication when enabled, creates the void process,
    ''' reverses the accounting and undoes each payment.
    ''' </summary>
    Public Sub AnularRecibo(cajaOpId As Integer)
        With Recibo

            ' = ignores case here under Option Compare Text, while the Contains test below is
            ' case-sensitive.
            If .lst_Pago.Exists(Function(x) x.Forma_pago.tipo = "TARJETA") Then
                If MessageBox.Show("El recibo contiene pagos con Tarjeta. Estos cupones serán eliminados. ¿Desea anular el recibo de todas formas?", "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = DialogResult.No Then Throw New Exception("Operación cancelada.")
            End If
            If .lst_Pago.Exists(Function(x) x.Forma_pago.tipo.Contains("CHEQUE")) Then
                If MessageBox.Show("El recibo contiene pagos con Cheques. Estos cheques serán puestos como CHEQUE COMPROBANTE ANULADO . ¿Desea anular el recibo de todas formas?", "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = DialogResult.No Then Throw New Exception("Operación cancelada.")
            End If

            Dim lsProcesos = New List(Of proceso)
            ' Related processes are the children of the receipt's process plus its parent when
            ' proceso_id is set.
            lsProcesos.AddRange(.Proceso.lstProceso)
            If .Proceso.proceso_id > 0 Then lsProcesos.Add(.Proceso.Proceso)

            If lsProcesos.Count > 0 Then
                If MessageBox.Show("Existen uno o más procesos relacionados al recibo: " & String.Join(",", lsProcesos.Select(Function(x) x.v_CategoriaNombre & " " & x.comprobante).ToArray) & "." & Chr(13) & Chr(10) & "¿Desea continuar?", "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then Throw New Exception("Operación cancelada.")
            End If

            descripcionLog = "ANULACION RECIBO " & .tipo & " " & .nro_recibo & ". Fecha: " & .fechahora.ToShortDateString & ". Cliente: " & .Cliente.AyN & ". Importe: $" & .v_total
            Dim l = New log("ANULACION RECIBO", "recibo", .id, descripcionLog)
            l.Insert(getConn, gettrn)

            If CBool(parametro.GetValor("USA COMUNICACIONES", 0, "Si el sistema utiliza o no comunicaciones en los procesos.")) Then
                If .Comunicacion_linea.comunicacion_id > 0 Then
                    Dim cl = New comunicacion_linea
                    cl.comunicacion_id = .Comunicacion_linea.comunicacion_id
                    cl.entidad_id = .Cliente.id
                    cl.usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                    Dim _motivoAnulacionRecibo = motivo.getMotivoId("ANULACION RECIBO", motivo.getMotivoId("COBRANZA"))
                    ' Looks up ANULACION RECIBO under COBRANZA, and a missing motive aborts the
                    ' void.
                    If _motivoAnulacionRecibo = 0 Then Throw New Exception("No se encontró el motivo de comunicación ANULACION RECIBO")
                    cl.motivo_id = _motivoAnulacionRecibo
                    cl.valoracion = .Comunicacion_linea.valoracion
                    cl.observaciones = descripcionLog
                    cl.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                    cl.Insert(getConn, gettrn)
                End If
            End If

            Dim _proceso = New proceso("ANULACION RECIBO", .nro_recibo, .fechahora)
            _proceso.observacion = descripcionLog
            _proceso.caja_operacion_id = cajaOpId
            ' The value returned by Insert is stored in anulado and persisted by the Update below.
            .anulado = _proceso.Insert(getConn, gettrn)
            _proceso.lst_libro_diario = libro_diario.FillListByProceso(.proceso_id, getConn)

            ' Each entry of the receipt's process is re-inserted under the void process with both
            ' sides negated, so a debe of 500 becomes -500 and the two processes net to zero; id
            ' is cleared before each Insert.
            For Each d In _proceso.lst_libro_diario
                d.haber = d.haber * -1
                d.debe = d.debe * -1
                d.id = Nothing
                d.proceso_id = _proceso.id
                d.Insert(getConn, gettrn)
            Next

            .Update(getConn, gettrn)

            For Each pa In .lst_Pago
                ' Card coupons and the card payment are deleted for every payment, whatever its
                ' form.
                For Each i In pa.PagoTarjeta.lst_MovimientoComprobante
                    i.Delete(getConn, gettrn)
                Next
                pa.PagoTarjeta.Delete(getConn, gettrn)
                ' Cheques are not deleted: a new movement in state CHEQUE COMPROBANTE ANULADO is
                ' added for the same cheque and branch.
                If pa.Forma_pago.tipo.Contains("CHEQUE") Then
                    With New cheque_movimiento
                        .cheque_id = pa.ChequeMovimiento.cheque_id
                        .sucursal_id = pa.ChequeMovimiento.sucursal_id
                        .movimiento_estado_id = movimiento_estado.getIdEstado("CHEQUE COMPROBANTE ANULADO")
                        .Insert(getConn, gettrn)
                    End With
                End If

                ' A payment linked to a supplier payment order also voids that order.
                If pa.PagoCuenta.orden_pago_id > 0 Then
                    Dim _liquidacion As New ClsLiquidacionProv
                    _liquidacion.OrdenPago = pa.PagoCuenta.OrdenPago
                    _liquidacion.AnularOrdenDePago()
                End If

            Next

        End With

    End Sub

End Class
