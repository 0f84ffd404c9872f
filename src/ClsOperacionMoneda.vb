' Records a foreign-currency buy or sell operation and its reversal, with every write going
' through the connection and transaction from getConn and gettrn. PersistirOperacionMoneda creates
' a proceso and saves the operation. It then saves each line's payment through PersistirPago,
' records the operation's cash notes, and builds journal entries once per distinct currency
' through OperacionMonedaContable. AnularOperacion runs its checks and confirmation dialogs before
' any write, then logs the reversal, posts negated copies of the original entries under a new
' proceso, and deletes card and cheque records tied to the payments. Option Compare Text makes the
' = string tests here, such as .tipo = "VENTA", case-insensitive.
Option Compare Text
Imports modEntities
Imports MySql.Data.MySqlClient
Imports System.Windows.Forms
Public Class ClsOperacionMoneda
    Inherits ClsMain
    Private _OperacionMoneda As operacion_moneda
    ''' <summary>
    ''' Reading never returns Nothing: an empty operacion_moneda is created on first access. Setting
    ''' Nothing makes the next read create a fresh one.
    ''' </summary>
    Public Property OperacionMoneda As operacion_moneda
        Get
            If _OperacionMoneda Is Nothing Then _OperacionMoneda = New operacion_moneda
            Return _OperacionMoneda
        End Get
        Set(value As operacion_moneda)
            _OperacionMoneda = value
        End Set
    End Property

    Private _OperacionMonedaLinea As operacion_moneda_linea
    Public Property OperacionMonedaLinea As operacion_moneda_linea
        Get
            If _OperacionMonedaLinea Is Nothing Then _OperacionMonedaLinea = New operacion_moneda_linea
            Return _OperacionMonedaLinea
        End Get
        Set(value As operacion_moneda_linea)
            _OperacionMonedaLinea = value
        End Set
    End Property

    Private _entidad As entidad
    Public Property entidad As entidad
        Get
            If _entidad Is Nothing Then _entidad = New entidad
            Return _entidad
        End Get
        Set(value As entidad)
            _entidad = value
        End Set
    End Property


    Private _lstBillete As List(Of billete)
    ''' <summary>
    ''' Cash notes counted for the operation as a whole, as opposed to the per-payment notes in
    ''' pago.v_lst_Billete. Like the other properties, it is created empty on first read.
    ''' </summary>
    Public Property lstBillete As List(Of billete)
        Set(value As List(Of billete))
            _lstBillete = value
        End Set
        Get
            If _lstBillete Is Nothing Then _lstBillete = New List(Of billete)
            Return _lstBillete
        End Get
    End Property
    ''' <summary>
    ''' The insert order matters: the proceso comes first because the operation stores its
    ''' proceso_id, and the operation comes before its lines because each line stores
    ''' OperacionMoneda.id. Nothing here commits, so the caller owns the transaction.
    ''' </summary>
    Public Sub PersistirOperacionMoneda()
        Dim lstMonedas As New List(Of moneda)
        ' Currency id 1 is always in the list and comes first. In OperacionMonedaContable that
        ' pass selects every line and is the only one that books IVA and suntuario.
        lstMonedas.Add(New moneda(1))
        With OperacionMoneda
            .Proceso = New proceso(.tipo & " MONEDA EXTRANJERA", .nro_operacion, .fecha)
            .proceso_id = .Proceso.Insert(getConn, gettrn)
            .Insert(getConn, gettrn)
            lstMonedas.Add(.Moneda)
            For Each iOperacionMonedaLinea As operacion_moneda_linea In .lstOperacionMonedaLinea
                With iOperacionMonedaLinea
                    ' Uses the id the operation holds after its Insert above.
                    .operacion_moneda_id = OperacionMoneda.id
                    ' The payment must be saved first so that .Pago.id exists for pago_id.
                    PersistirPago(.Pago)
                    .pago_id = .Pago.id
                    .Insert(getConn, gettrn)
                    lstMonedas.Add(.Pago.Forma_pago.Moneda.v_Base_o_Moneda)
                End With
            Next
            For Each iBillete As billete In lstBillete
                iBillete.InsertUpdate(getConn, gettrn)
                'La tabla billete_movimiento se identifica el ingreso para los variantes de efectivo 
                Dim iBilleteMovimiento As New billete_movimiento
                ' COMPRA marks the notes as INGRESO; any other tipo, VENTA included, marks them
                ' EGRESO.
                If .tipo = "COMPRA" Then
                    iBilleteMovimiento.tipo = "INGRESO"
                Else
                    iBilleteMovimiento.tipo = "EGRESO"
                End If
                iBilleteMovimiento.proceso_id = .proceso_id
                iBilleteMovimiento.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                iBilleteMovimiento.billete_id = iBillete.id
                iBilleteMovimiento.Insert(getConn, gettrn)
            Next
            .Proceso.lstBilleteMovimiento = Nothing
            Dim lstLibroDiario As New List(Of libro_diario)
            ' Keeps the first currency seen for each id, in order of first appearance. For
            ' example, ids [1, 5, 5, 1] become [1, 5], so each currency gets exactly one
            ' accounting pass.
            For Each iMoneda As moneda In lstMonedas.GroupBy(Function(mon) mon.id, Function(id, b) New With {.id = id, .Group = b}).Select(Function(b) b.Group.First()).ToList()
                OperacionMonedaContable(iMoneda, lstLibroDiario)
            Next
            ' All entries from every currency pass are posted together in one call.
            modEntities.libro_diario.AsientoContable(lstLibroDiario, getConn, gettrn)
        End With
    End Sub
    ''' <summary>
    ''' Appends debit and credit entries for currency M to LstDiario. The filter takes every line
    ''' when M.id is 1 or when M shares a base with the operation currency, since that last test
    ''' does not depend on the line. Otherwise it takes only lines whose payment currency shares a
    ''' base with M.
    ''' </summary>
    Private Sub OperacionMonedaContable(M As moneda, ByRef LstDiario As List(Of libro_diario))
        With OperacionMoneda
            Dim iLibroDiario As libro_diario
            Dim iImporte As Decimal
            For Each oLinea As operacion_moneda_linea In .lstOperacionMonedaLinea.FindAll(Function(x) M.id = 1 OrElse x.Pago.Forma_pago.Moneda.TienenMismaBase(M) Or M.TienenMismaBase(.Moneda))
                ' M's amount is chosen in order: the operation currency uses the line importe, the
                ' payment currency uses the payment importe, and any other currency converts the
                ' payment's peso amount with CotizarDePeso.
                If M.TienenMismaBase(.Moneda) Then
                    iImporte = oLinea.importe
                ElseIf M.TienenMismaBase(oLinea.Pago.Forma_pago.Moneda) Then
                    iImporte = oLinea.Pago.importe
                Else
                    iImporte = M.CotizarDePeso(oLinea.Pago.ImportePesos)
                End If
                ' A sale keeps the same debe and haber columns but with negative amounts, instead
                ' of swapping sides.
                If .tipo = "VENTA" Then iImporte *= -1
                'Voy creando una cuenta auxiliar dependiendo del tipo de moneda y restandole el importe segun corresponda, asi quedaria un asiento compuesto en la moneda extranjera
                Dim iIva As Decimal = CDec(0)
                Dim iFacturado As Object = IIf(.tipo = "VENTA", "DEBITO", "CREDITO")
                If .iva > 0 And M.id = 1 Then
                    Dim iCuentaId = impuesto.getCuentaId("IVA", iFacturado, .iva)
                    ' Takes the tax share out of a gross amount. For example, 1210 with iva 21 and
                    ' suntuario 0 gives 1210 * 21 / 121 = 210. With suntuario 10, the IVA share
                    ' becomes importe * 21 / 131.
                    iIva = (iImporte * .iva / (100 + .iva + .suntuario))
                    iLibroDiario = New libro_diario(iCuentaId, M.CotizarDePeso(iIva), CDec(0), .conciliado, .fecha, .proceso_id, .entidad_id, M.id, .sucursal_id, True, .nro_operacion, 0)
                    LstDiario.Add(iLibroDiario)
                End If
                Dim iSuntuario As Decimal = CDec(0)
                If .suntuario > 0 And M.id = 1 Then
                    Dim iCuentaId = impuesto.getCuentaId("SUNTUARIO", iFacturado, .suntuario)
                    iSuntuario = (iImporte * .suntuario / (100 + .iva + .suntuario))
                    iLibroDiario = New libro_diario(iCuentaId, M.CotizarDePeso(iSuntuario), CDec(0), .conciliado, .fecha, .proceso_id, .entidad_id, M.id, .sucursal_id, True, .nro_operacion, 0)
                    LstDiario.Add(iLibroDiario)
                End If
                ' The debit account is the cash or metal payment form whose currency shares a base
                ' with the operation currency. If none exists, the whole persist fails inside the
                ' transaction.
                Dim oFormapago = ClsEnumerados.Instancia.Formas_Pago.Find(Function(x) (x.tipo = "EFECTIVO" Or x.tipo = "METAL") And x.Moneda.TienenMismaBase(.Moneda))
                If oFormapago Is Nothing Then
                    Throw New Exception("No se encontró una forma de pago para la moneda " & .Moneda.nombre & ".")
                End If
                ' Net debit excludes the taxes, which are nonzero only in the id 1 pass. For
                ' example, 1210 with iva 21 debits 1000 to cash, books the 210 to IVA, and credits
                ' 1210 to the payment form's account.
                Dim iDebe As Decimal = iImporte - iIva - iSuntuario
                iLibroDiario = New libro_diario(oFormapago.cuenta_id, iDebe, CDec(0), .conciliado, .fecha, .proceso_id, .entidad_id, M.id, True, .nro_operacion, 0)
                LstDiario.Add(iLibroDiario)
                iLibroDiario = New libro_diario(oLinea.Pago.Forma_pago.cuenta_id, CDec(0), iImporte, .conciliado, .fecha, .proceso_id, .entidad_id, M.id, True, .nro_operacion, 0)
                LstDiario.Add(iLibroDiario)
            Next
        End With
    End Sub
    ''' <summary>
    ''' Inserts the payment under the operation's proceso_id, so PersistirOperacionMoneda must set
    ''' proceso_id before calling. Then only the branch matching Forma_pago.tipo saves its detail
    ''' record, each linked through p.id.
    ''' </summary>
    Private Sub PersistirPago(p As pago)
        ' One timestamp is shared by the card and cheque movements of this payment.
        Dim fechahoraactual As DateTime = FechaHora
        With OperacionMoneda
            Dim mensajes As String = ""
            'creo el pago
            Dim cGastosTarjeta As New modTarjeta.ClsCalculos(ClsVariablesSesion.Instancia)
            p.proceso_id = .proceso_id
            p.Insert(getConn, gettrn)
            If p.Forma_pago.tipo.ToUpper = "TARJETA" Then
                'pago_tarjeta
                p.PagoTarjeta.fecha = .fecha
                p.PagoTarjeta.pago_id = p.id
                p.PagoTarjeta.vencimiento = p.PagoTarjeta.FechadeCobro
                p.PagoTarjeta.pago_tarjeta_id = p.PagoTarjeta.Pago_Tarjeta.id
                p.PagoTarjeta.Insert(getConn, gettrn)
                If p.PagoTarjeta.Lote_.posnet_id > 0 Then
                    ' The last used posnet is saved to user settings right away. This happens
                    ' outside the database transaction, so a rollback does not undo it.
                    My.Settings.idPosnet = p.PagoTarjeta.Lote_.posnet_id
                    My.Settings.Save()
                End If

                'pagotarjeta
                Dim movimientocomprobante As New movimiento_comprobante
                movimientocomprobante.fechahora = fechahoraactual
                movimientocomprobante.pago_tarjeta_id = p.PagoTarjeta.id
                movimientocomprobante.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                movimientocomprobante.usuario_id = CType(ClsVariablesSesion.Instancia.Usuario, modEntities.entidad).id
                movimientocomprobante.movimiento_estado_id = movimiento_estado.getIdEstado("INGRESO", "INGRESO")
                movimientocomprobante.proceso_id = p.proceso_id
                movimientocomprobante.Insert(getConn, gettrn)
                Try
                    ' Computes the card fees and then saves each fee line. A fee whose percepcion
                    ' id is still 0 first inserts its Tarjeta_Percepcion and takes the returned
                    ' id.
                    Dim result = cGastosTarjeta.CalcularGastosCupon(p.PagoTarjeta)
                    For Each ipercepcion In p.PagoTarjeta.lst_TarjetaCuponGastos
                        If (ipercepcion.tarjeta_percepcion_id = 0) Then
                            ipercepcion.tarjeta_percepcion_id = ipercepcion.Tarjeta_Percepcion.Insert(getConn, gettrn)
                        End If
                        ipercepcion.Insert(getConn, gettrn)
                    Next
                    If result.Trim() <> "" Then mensajes += result + vbCrLf
                Catch ex As Exception
                End Try
            ElseIf (p.Forma_pago.tipo.ToUpper.Contains("CHEQUE")) Then
                ' The cheque is inserted first, and its returned id links the movement.
                p.ChequeMovimiento.cheque_id = p.ChequeMovimiento.Cheque.Insert(getConn, gettrn)
                p.ChequeMovimiento.pago_id = p.id
                p.ChequeMovimiento.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                p.ChequeMovimiento.movimiento_estado_id = movimiento_estado.getIdEstado("INGRESO", "INGRESO")
                p.ChequeMovimiento.fechahora = fechahoraactual
                p.ChequeMovimiento.Insert(getConn, gettrn)
            ElseIf p.Forma_pago.tipo.ToUpper = "CTA CTE" Then
                p.PagoCtaCte.pago_id = p.id
                p.PagoCtaCte.Insert(getConn, gettrn)
            ElseIf p.Forma_pago.tipo.ToUpper = "VALE" Then
                p.PagoVale.pago_id = p.id
                p.PagoVale.Insert(getConn, gettrn)
                ' Voucher lines need PagoVale.id, which is set by the insert just above.
                For Each iPagoValeLinea In p.PagoVale.lstPagoValeLinea
                    With iPagoValeLinea
                        .pago_vale_id = p.PagoVale.id
                        .Insert(getConn, gettrn)
                    End With
                Next
            ElseIf p.Forma_pago.tipo = "RETENCION" Then
                p.PagoRetencion.pago_id = p.id
                p.PagoRetencion.Insert(getConn, gettrn)
            End If

            ' The direction here depends on whether the notes are change (vuelto), not on the
            ' operation tipo: change leaves as EGRESO, and everything else comes in as INGRESO.
            For Each iBillete As billete In p.v_lst_Billete
                iBillete.InsertUpdate(getConn, gettrn)
                'La tabla billete_movimiento se identifica el ingreso para los variantes de efectivo 
                Dim iBilleteMovimiento As New billete_movimiento
                If p.vuelto Then
                    iBilleteMovimiento.tipo = "EGRESO"
                Else
                    iBilleteMovimiento.tipo = "INGRESO"
                End If
                iBilleteMovimiento.proceso_id = .proceso_id
                iBilleteMovimiento.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                iBilleteMovimiento.billete_id = iBillete.id
                iBilleteMovimiento.Insert(getConn, gettrn)
            Next
            ' A bank-account record is written only when an account id is set.
            If p.PagoCuenta.banco_sucursal_cuenta_id > 0 Then
                p.PagoCuenta.pago_id = p.id
                p.PagoCuenta.Insert(getConn, gettrn)
            End If

        End With
    End Sub
    ''' <summary>
    ''' Reverses a saved operation. Each "No" answer throws "Operación cancelada." before anything
    ''' is written, so the caller decides how to report it.
    ''' </summary>
    Public Sub AnularOperacion()
        With OperacionMoneda
            ' Blocks the reversal when any entry of the operation's proceso has an IVA book line
            ' that is already conciliated.
            If .Proceso.lst_libro_diario.Exists(Function(x) x.Libro_Iva_Linea.libro_iva_id > 0 AndAlso x.Libro_Iva_Linea.conciliado = True) Then
                Throw New Exception("La operación ya ha sido conciliada en el Libro Iva. Deberá desconciliarla y volver a intentarlo.")
            End If
            If .lstOperacionMonedaLinea.Exists(Function(x) x.Pago.Forma_pago.tipo = "TARJETA") Then
                If MessageBox.Show("La operación contiene pagos con Tarjeta. Estos cupones serán eliminados. ¿Desea anular la operación de todas formas?", "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                    Throw New Exception("Operación cancelada.")
                End If
            End If
            ' Unlike the exact TARJETA test, this one matches any payment type whose upper-cased
            ' name contains CHEQUE.
            If .lstOperacionMonedaLinea.Exists(Function(x) x.Pago.Forma_pago.tipo.ToUpper.Contains("CHEQUE")) Then
                If MessageBox.Show("La operación contiene pagos con Cheques. Estos cheques serán eliminados. ¿Desea anular la operación de todas formas?", "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                    Throw New Exception("Operación cancelada.")
                End If
            End If
            ' Related processes are the proceso's children plus its parent, when proceso_id is
            ' positive. The user confirms only if at least one exists.
            Dim lstProcesos As New List(Of proceso)
            lstProcesos.AddRange(.Proceso.lstProceso)
            If .Proceso.proceso_id > 0 Then
                lstProcesos.Add(.Proceso.Proceso)
            End If
            If lstProcesos.Count > 0 Then
                Dim valorDevuelto As Integer = MessageBox.Show("Existen uno o más procesos relacionados a la operación: " &
                   String.Join(",", lstProcesos.Select(Function(x) x.v_CategoriaNombre & " " & x.comprobante).ToArray) & "." & vbCrLf & "¿Desea continuar?", "Atención",
                                                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                If valorDevuelto = DialogResult.No Then
                    Throw New Exception("Operación cancelada.")
                End If
            End If
            'Continuamos con la anulación
            Dim observacion As String = "ANULACION " & .tipo & " " & .nro_operacion & ". Fecha: " & .fecha & ". Entidad: " & .vAyN & ". Importe: " & .Moneda.simbolo & .importe
            Dim iLog As New log("ANULACION " & .tipo & " MONEDA EXTRANJERA", "operacion_moneda", observacion)
            iLog.setAdicional("id", .id)
            iLog.Insert(getConn, gettrn)

            Dim iProceso As New proceso("ANULACION " & .tipo & " MONEDA EXTRANJERA", .nro_operacion, .fecha)
            iProceso.observacion = observacion
            ' The new proceso's id is kept on the operation, and the Update below saves it.
            .proceso_anulado_id = iProceso.Insert(getConn, gettrn)
            ' Reloads the original entries for the operation's proceso from the database, using
            ' the connection only.
            iProceso.lst_libro_diario = modEntities.libro_diario.FillListByProceso(.proceso_id, getConn)
            ' Each copy is negated and given id 0 so it is stored as a new row under the reversal
            ' proceso. For example, a debe of 1000 becomes -1000, so the original and the reversal
            ' net to zero.
            For Each iLibroDiario In iProceso.lst_libro_diario
                With iLibroDiario
                    .haber *= -1
                    .debe *= -1
                    .id = 0
                    .proceso_id = iProceso.id
                End With
            Next
            modEntities.libro_diario.AsientoContableTodo(iProceso.lst_libro_diario, getConn, gettrn)
            .Update(getConn, gettrn)

            For Each iOperacionMonedaLinea As operacion_moneda_linea In .lstOperacionMonedaLinea
                With iOperacionMonedaLinea
                    ' Only lines with a saved payment are undone. Card movements are deleted
                    ' before their card payment, and cheque movements before their cheque, so
                    ' child rows go first.
                    If .pago_id > 0 Then
                        'anulo el pago con tarjeta si es que existe
                        For Each imovimientotarjeta In .Pago.PagoTarjeta.lst_MovimientoComprobante
                            imovimientotarjeta.Delete(getConn, gettrn)
                        Next
                        .Pago.PagoTarjeta.Delete(getConn, gettrn)
                        'anulo el pago con cheque si es que existe
                        For Each iChequeMovimiento In .Pago.ChequeMovimiento.Cheque.lstChequeMovimiento
                            iChequeMovimiento.Delete(getConn, gettrn)
                        Next
                        .Pago.ChequeMovimiento.Cheque.Delete(getConn, gettrn)
                    End If

                End With
            Next

        End With
    End Sub
End Class
