' Records collection receipts and their payments in the database, and writes off a client's
' outstanding debt as uncollectible. CancelarDeudaPorBaja opens a transaction and, once per
' reconciliation state, builds a receipt from the loaded installments with a single payment in the
' configured uncollectible form. It hands each receipt to PersistirCobranza, which inserts the
' process, receipt, lines, payments and per-type detail rows, then posts accounting per currency.
' PersistirCobranza works on the shared Recibo and Orden and on getConn/gettrn, and never commits
' or rolls back, so the caller must open the transaction and close it. ModificarImporteLinea
' spreads a typed amount across the current receipt's lines.
Option Compare Text

Imports modEntities
Imports modEntities.cfg_Configuracion
Imports modFunciones.FuncUtiles
Imports MySql.Data.MySqlClient

Partial Public Class ClsCobranzas
    Inherits ClsMain

#Region "Functions"

    ''' <summary>
    ''' Returns True only after the commit. It returns False with msgError filled when the
    ''' configuration check fails, when a point of sale is missing, or when any exception occurs.
    ''' Failures raised before IniciarTrn reach the outer Catch, which has no transaction to roll
    ''' back.
    ''' </summary>
    Public Function CancelarDeudaPorBaja(cli As cliente, ByRef msgError As String) As Boolean
        msgError = ""
        Try
            Dim fp As forma_pago = ClsEnumerados.Instancia.Formas_Pago.Find(Function(f) f.id = Param_ID_FORMA_PAGO_INCOBRABLE)
            ' The payment form is checked before IniciarTrn, so a missing configuration returns
            ' without touching the database.
            If Param_ID_FORMA_PAGO_INCOBRABLE = 0 OrElse (fp Is Nothing) Then
                msgError = "No está configurada la forma de pago 'Incobrable'. Configure el parámetro 'ID FORMA PAGO INCOBRABLE' (cuenta de gasto, planilla_caja='NO')."
                Return False
            End If
            ' CargarCuotas takes no client argument, so the client is stored on the instance
            ' before the loop.
            Me.Cliente = cli
            IniciarTrn()
            Try
                ' Puede quedar más de una deuda: conciliada y no conciliada. Se registra
                ' un recibo de baja por cada estado de conciliación pendiente.
                For Each conc In {False, True}
                    ' Resetting to Nothing lets the check below detect a pass that loaded nothing,
                    ' instead of reusing the entries from the previous pass.
                    Me.lst_LibroDiario = Nothing
                    Me.lst_LibroDiarioBlack = New List(Of libro_diario)
                    ' The third argument passes the reconciliation state of this pass, so each
                    ' pass loads only the installments in that state.
                    CargarCuotas(False, ClsVariablesSesion.Instancia.Sucursal.Sucursal_Grupo.lstSucursal, conc, False)

                    If Me.lst_LibroDiario Is Nothing OrElse Me.lst_LibroDiario.Count = 0 Then Continue For

                    ' The first COBRANZA point of sale by orden, with the same reconciliation
                    ' state, supplies the receipt's numbering prefix.
                    Dim puntosVenta = ClsEnumerados.Instancia.lstPtoVtaSucursal.OrderBy(Function(pt) pt.orden).
                        Where(Function(p) p.pto_vta_grupo_id = pto_vta_grupo.Cobranza AndAlso p.conciliado = conc).ToList()

                    If puntosVenta Is Nothing OrElse puntosVenta.Count = 0 Then
                        msgError = "No hay puntos de venta de COBRANZA " & If(conc, "conciliados", "no conciliados") & " disponibles para registrar el recibo de baja."
                        ' The loop runs False then True, so rolling back here also discards a
                        ' non-reconciled receipt already persisted in the first pass.
                        gettrn.Rollback()
                        Return False
                    End If

                    Me.Recibo = New recibo()
                    Me.Recibo.conciliado = conc
                    Me.Recibo.PtoVta = puntosVenta.First
                    Me.Recibo.pto_vta_id = puntosVenta.First.id
                    Me.Recibo.tipo = "X"

                    Me.AgregarCuotasARecibo(Me.lst_LibroDiario)

                    ' The total is rounded to two decimals before the test, so lines summing to
                    ' 0.004 give 0.00 and that pass writes no receipt.
                    Dim total As Decimal = Math.Round(Me.Recibo.lst_ReciboLinea.Sum(Function(rl) rl.importe), 2)
                    If total <= 0 Then Continue For

                    With Me.Recibo
                        .cliente_id = cli.id
                        .Cliente = cli
                        .fechahora = ClsMain.FechaHora
                        .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                        .usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                        .tipo_recibo = "COBRANZA"
                        .observaciones = "Cancelación de deuda por baja (incobrable). " & Me.descripcionLog
                        ' The number joins the point of sale's vNro, a dash, and ReturnLastNro run
                        ' through CerosAIzq with width 8.
                        .nro_recibo = .PtoVta.vNro & "-" & CerosAIzq(Me.ReturnLastNro(), 8, "0", True)
                    End With

                    ' One payment covers the whole total. Because vuelto is False, any banknote
                    ' movements it carries would be recorded as INGRESO.
                    Dim pagoBaja = New pago()
                    pagoBaja.importe = total
                    pagoBaja.vuelto = False
                    pagoBaja.forma_pago_id = fp.id
                    pagoBaja.Forma_pago = fp
                    Me.Recibo.lst_Pago.Add(pagoBaja)

                    If Me.Recibo.isExist Then Me.Recibo.nro_recibo = Me.Recibo.PtoVta.vNro & "-" & CerosAIzq(Me.ReturnLastNro(), 8, "0", True)

                    ' Called with the default generarContabilidad = True, so the accounting
                    ' entries go into the same transaction as the receipt.
                    Me.PersistirCobranza()
                Next

                ' A single commit covers both passes, so both write-off receipts persist together
                ' or, through the Catch below, neither does.
                gettrn.Commit()
                Return True

            Catch ex As Exception
                gettrn.Rollback()
                msgError = ex.Message
                Return False
            End Try
        Catch ex As Exception
            msgError = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Requires Recibo and Orden to be set and gettrn to be open. Rows are inserted parents first:
    ''' the process before the receipt, because the receipt and payments store proceso_id, and the
    ''' receipt before its lines and payments, because they store its id.
    ''' </summary>
    Sub PersistirCobranza(Optional generarContabilidad As Boolean = True)

        'Hay que registrar el recibo con sus respectivas líneas...
        Dim calc = New modTarjeta.ClsCalculos(ClsVariablesSesion.Instancia)
        ' One timestamp is shared by every movement row created in this call.
        Dim FechaOp = ClsMain.FechaHora
        With Recibo
            ' If the number is already taken, it is rebuilt here from PtoVta.nro padded to 4 plus
            ' ReturnLastNro, even when the caller has already renumbered it.
            If .isExist Then .nro_recibo = CerosAIzq(.PtoVta.nro, 4, "0", True) & "-" & CerosAIzq(Me.ReturnLastNro(), 8, "0", True)

            .Proceso = New proceso("COBRANZA", Recibo.nro_recibo, .fechahora, "")
            .Proceso.observacion = Recibo.observaciones
            .Proceso.comprobante = Recibo.nro_recibo
            .proceso_id = .Proceso.Insert(getConn, gettrn)

            .Insert(getConn, gettrn)

            ' The pending order is linked to the receipt only when it has a positive id.
            If Orden.id > 0 Then
                Orden.recibo_id = .id
                Orden.Update(getConn, gettrn)
            End If

            For Each rl In .lst_ReciboLinea
                rl.recibo_id = .id
                rl.Insert(getConn, gettrn)
            Next

        End With

        With Recibo
            For Each p In .lst_Pago

                With p
                    .recibo_id = Recibo.id
                    .proceso_id = Recibo.proceso_id
                    .Insert(getConn, gettrn)

                    ' The first matching branch wins. Card, cheque and CTA CTE are matched with
                    ' Contains on the uppercased type. The later types use "=", which Option
                    ' Compare Text makes case-insensitive.
                    If .Forma_pago.tipo.ToUpper.Contains("TARJETA") Then
                        .PagoTarjeta.fecha = Recibo.fechahora.Date
                        .PagoTarjeta.pago_id = .id

                        .PagoTarjeta.vencimiento = .PagoTarjeta.FechadeCobro
                        .PagoTarjeta.pago_tarjeta_id = .PagoTarjeta.Pago_Tarjeta.id
                        .PagoTarjeta.Insert(getConn, gettrn)

                        ' The POS terminal is saved to user settings immediately. This is outside
                        ' the database transaction, so it stays saved even if the transaction is
                        ' later rolled back.
                        If .PagoTarjeta.Lote_.posnet_id > 0 Then My.Settings.idPosnet = .PagoTarjeta.Lote_.posnet_id : My.Settings.Save()

                        Dim mov = New movimiento_comprobante()
                        mov.fechahora = FechaOp
                        mov.pago_tarjeta_id = p.PagoTarjeta.id
                        mov.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                        mov.usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                        mov.movimiento_estado_id = movimiento_estado.getIdEstado("INGRESO", "INGRESO")
                        mov.proceso_id = p.proceso_id
                        mov.Insert(getConn, gettrn)

                        Try
                            calc.CalcularGastosCupon(.PagoTarjeta)

                            'Insertamos los gastos del cupón en la DB.
                            For Each gc In .PagoTarjeta.lst_TarjetaCuponGastos

                                ' A perception row is inserted only when the expense has no id
                                ' yet; otherwise the existing id is reused.
                                If gc.tarjeta_percepcion_id = 0 Then
                                    gc.tarjeta_percepcion_id = gc.Tarjeta_Percepcion.Insert(getConn, gettrn)
                                End If
                                gc.Insert(getConn, gettrn)

                            Next
                        Catch ex As Exception
                            'Si falla el cálculo, no hacemos nada más que podemos grabar la info,
                            'pero si sale esto, hay que arreglar que NUNCA un ingreso se pierda.
                        End Try

                    ElseIf .Forma_pago.tipo.ToUpper.Contains("CHEQUE") Then

                        ' When the cheque's last branch movement is the annulled state, the
                        ' existing cheque is updated and its last income movement is reused.
                        ' Otherwise a new cheque is inserted and its new id is linked.
                        If .ChequeMovimiento.Cheque.v_UltimoMovimientoSuc.Movimiento_estado.nombre.ToUpper = "CHEQUE COMPROBANTE ANULADO" Then

                            .ChequeMovimiento.Cheque.Update(getConn, gettrn)

                            .ChequeMovimiento = .ChequeMovimiento.Cheque.v_UltimoMovimientoSucIngreso
                            .ChequeMovimiento.pago_id = .id
                            .ChequeMovimiento.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                            .ChequeMovimiento.movimiento_estado_id = movimiento_estado.getIdEstado("INGRESO", "INGRESO")
                            .ChequeMovimiento.fechahora = FechaOp
                            .ChequeMovimiento.Insert(getConn, gettrn)

                        Else
                            .ChequeMovimiento.cheque_id = .ChequeMovimiento.Cheque.Insert(getConn, gettrn)
                            .ChequeMovimiento.pago_id = .id
                            .ChequeMovimiento.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                            .ChequeMovimiento.movimiento_estado_id = movimiento_estado.getIdEstado("INGRESO", "INGRESO")
                            .ChequeMovimiento.fechahora = FechaOp
                            .ChequeMovimiento.Insert(getConn, gettrn)
                        End If

                    ElseIf .Forma_pago.tipo.ToUpper.Contains("CTA CTE") Then

                        .PagoCtaCte.pago_id = .id
                        .PagoCtaCte.Insert(getConn, gettrn)
                    ElseIf .Forma_pago.tipo = "RETENCION" Then
                        .PagoRetencion.pago_id = .id
                        .PagoRetencion.Insert(getConn, gettrn)

                    ElseIf .Forma_pago.tipo = "MERCADOPAGO QR" Then
                        .PagoCuenta.pago_id = .id
                        ' With a bank account set, this insert is skipped because the account
                        ' block further down inserts PagoCuenta instead.
                        If .PagoCuenta.banco_sucursal_cuenta_id <= 0 Then .PagoCuenta.Insert(getConn, gettrn)

                    ElseIf .Forma_pago.tipo = "PAGOTIC" Then
                        .PagoDigital.pago_id = .id
                        .PagoDigital.Insert(getConn, gettrn)
                    End If


                    ' Each banknote is upserted, then given a movement: EGRESO for change payments
                    ' and INGRESO otherwise, tied to the payment's process.
                    For Each b In p.v_lst_Billete
                        b.InsertUpdate(getConn, gettrn)
                        Dim billmov = New billete_movimiento()
                        If p.vuelto Then
                            billmov.tipo = "EGRESO"
                        Else
                            billmov.tipo = "INGRESO"
                        End If
                        billmov.proceso_id = .proceso_id
                        billmov.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                        billmov.billete_id = b.id
                        billmov.Insert(getConn, gettrn)
                    Next

                    ' Handles every payment with a bank account, whatever its type, and every
                    ' cross transfer.
                    If p.PagoCuenta.banco_sucursal_cuenta_id > 0 OrElse p.Forma_pago.tipo.ToUpper = "TRANSFERENCIA CRUZADA" Then
                        p.PagoCuenta.pago_id = p.id
                        p.PagoCuenta.Insert(getConn, gettrn)

                        ' This nested test sits inside the account block, so an outstanding
                        ' transfer gets a movement only when it has a bank account.
                        If p.Forma_pago.tipo.ToUpper = "TRANSFERENCIA A RENDIR" Then
                            Dim movCuentas = New movimiento_comprobante()
                            movCuentas.fechahora = FechaOp
                            movCuentas.pago_cuenta_id = p.PagoCuenta.id
                            movCuentas.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                            movCuentas.usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                            movCuentas.movimiento_estado_id = movimiento_estado.getIdEstado("INGRESO", "INGRESO")
                            movCuentas.proceso_id = p.proceso_id
                            movCuentas.caja_operacion_id = .Proceso.caja_operacion_id
                            movCuentas.Insert(getConn, gettrn)
                        End If

                        ' orden_pago_id is cleared before GenerarOrdenPagoProveedor, so the cross
                        ' transfer produces a new supplier payment order.
                        If p.Forma_pago.tipo.ToUpper = "TRANSFERENCIA CRUZADA" Then
                            p.PagoCuenta.orden_pago_id = 0
                            Call GenerarOrdenPagoProveedor(p, Nothing, Recibo)
                        End If
                    End If

                End With
            Next

        End With

        ' Contabilidad o movimientos de caja...
        '=================================================================================================

        If generarContabilidad Then

            ' Currency 1 goes first so it comes first in the list, ahead of the payment and line
            ' currencies.
            Dim monedas = New List(Of moneda)
            monedas.Add(New moneda(1)) 'Agrego al principio la moneda oficial para trabajar en la contabilidad
            monedas.AddRange(Recibo.lst_Pago.Select(Function(p) p.Forma_pago.Moneda).ToList)
            monedas.AddRange(Recibo.lst_ReciboLinea.Select(Function(l) l.Moneda).ToList)

            ' Grouping by id and keeping each group's first item calls PagoContable once per
            ' distinct currency, in first-seen order. For example, payments in currencies 1 and 2
            ' with lines in 1 give PagoContable(1) then PagoContable(2).
            For Each m In monedas.GroupBy(Function(mo) mo.id, Function(id, b) New With {id, .Group = b}).Select(Function(b) b.Group.First).ToList
                PagoContable(m)
            Next

        End If

    End Sub

    ''' <summary>
    ''' Spreads valor over the lines in a fixed order: interest, IVA, capital, service. Each stage
    ''' takes the first line whose account is in that stage's list. If the remainder is below the
    ''' line's v_Importe, the line gets the remainder and the remainder drops to 0; otherwise the
    ''' full v_Importe is subtracted and the line is left as is. Example: 100 against interest 30,
    ''' IVA 10 and capital 200 gives capital 60. Any remainder left after the last stage is
    ''' discarded.
    ''' </summary>
    Public Sub ModificarImporteLinea(valor As Decimal)
        Dim rl As recibo_linea = Me.ReciboLinea
        Dim cuentasIntereses As New List(Of Integer)
        Dim valorRestante As Decimal = valor
        ' Interest accounts come from the economic-aid types when any exist; otherwise from the
        ' financing plans that have a positive interest account.
        If ClsEnumerados.Instancia.lstAyudaEconomicaTipo.Count > 0 Then
            cuentasIntereses = ClsEnumerados.Instancia.lstAyudaEconomicaTipo.Select(Function(x) x.cuenta_interes_id).ToList
        Else
            cuentasIntereses = ClsEnumerados.Instancia.lst_PlanesFinanciacion.FindAll(Function(x) x.cuenta_interes_id > 0).Select(Function(x) x.cuenta_interes_id).ToList
        End If

        If cuentasIntereses.Count > 0 Then
            Dim cuentaAyuda As recibo_linea = Me.Recibo.lst_ReciboLinea.Find(Function(x) cuentasIntereses.Contains(x.libro_diario_tmp.cuenta_id))
            If Not cuentaAyuda Is Nothing Then
                If valorRestante < cuentaAyuda.libro_diario_tmp.v_Importe Then
                    cuentaAyuda.importe = valorRestante
                    valorRestante = 0
                Else
                    valorRestante = valorRestante - cuentaAyuda.libro_diario_tmp.v_Importe
                End If
            End If
        End If

        ' IVA accounts come only from the economic-aid types; with none, this stage is skipped.
        Dim cuentaIva As List(Of Integer) = ClsEnumerados.Instancia.lstAyudaEconomicaTipo.Select(Function(x) x.cuenta_iva_id).ToList
        If cuentaIva.Count > 0 Then
            Dim cuentaAyuda As recibo_linea = Me.Recibo.lst_ReciboLinea.Find(Function(x) cuentaIva.Contains(x.libro_diario_tmp.cuenta_id))
            If Not cuentaAyuda Is Nothing Then
                ' Once an earlier stage has set the remainder to 0, any later matching line with a
                ' positive v_Importe gets importe 0.
                If valorRestante < cuentaAyuda.libro_diario_tmp.v_Importe Then
                    cuentaAyuda.importe = valorRestante
                    valorRestante = 0
                Else
                    valorRestante = valorRestante - cuentaAyuda.libro_diario_tmp.v_Importe
                End If
            End If
        End If

        Dim cuentasCapital As New List(Of Integer)
        If ClsEnumerados.Instancia.lstAyudaEconomicaTipo.Count > 0 Then
            cuentasCapital = ClsEnumerados.Instancia.lstAyudaEconomicaTipo.Select(Function(x) x.cuenta_capital_id).ToList
        Else
            ' Without economic-aid types, capital accounts are the accounts of payment forms whose
            ' type contains CTA CTE.
            cuentasCapital = ClsEnumerados.Instancia.Formas_Pago.FindAll(Function(x) x.cuenta_id > 0 AndAlso (x.tipo.ToUpper.Contains("CTA CTE"))).Select(Function(x) x.cuenta_id).ToList
        End If

        If cuentasCapital.Count > 0 Then
            Dim cuentaAyuda As recibo_linea = Me.Recibo.lst_ReciboLinea.Find(Function(x) cuentasCapital.Contains(x.libro_diario_tmp.cuenta_id))
            If Not cuentaAyuda Is Nothing Then
                If valorRestante < cuentaAyuda.libro_diario_tmp.v_Importe Then
                    cuentaAyuda.importe = valorRestante
                    valorRestante = 0
                Else
                    valorRestante = valorRestante - cuentaAyuda.libro_diario_tmp.v_Importe
                End If
            End If
        End If

        ' Service accounts are those of services whose account also belongs to some business unit.
        Dim cuentaServicio As List(Of Integer) = ClsEnumerados.Instancia.lstServicio.FindAll(Function(x) x.cuenta_id AndAlso ClsEnumerados.Instancia.lstUnidadNegocio.Exists(Function(y) y.cuenta_id = x.cuenta_id)).Select(Function(x) x.cuenta_id).ToList
        If cuentaServicio.Count > 0 Then
            Dim cuentaAyuda As recibo_linea = Me.Recibo.lst_ReciboLinea.Find(Function(x) cuentaServicio.Contains(x.libro_diario_tmp.cuenta_id))
            If Not cuentaAyuda Is Nothing Then
                ' This stage compares absolute values, so negative amounts are handled. For
                ' example, a remainder of -20 against a line of -50 sets importe to -20.
                If Math.Abs(valorRestante) < Math.Abs(cuentaAyuda.libro_diario_tmp.v_Importe) Then
                    cuentaAyuda.importe = valorRestante
                    valorRestante = 0
                Else
                    valorRestante = valorRestante - cuentaAyuda.libro_diario_tmp.v_Importe
                End If
            End If
        End If
    End Sub

#End Region

End Class
