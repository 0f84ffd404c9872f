' Moves cash, card coupons, cheques, vouchers and account payments between cash registers and
' branches and posts the matching ledger rows. It also records foreign currency purchases and
' their exchange differences. The in-memory Transferencia and its line list are the shared state.
' The AgregarTransferenciaLinea overloads and CargarSaldosEfectivo fill the lines.
' PersistirTransferencia then writes the sending side (process, transfer, lines, outgoing
' movements and ledger), and PersistirRecepcionTransferencia later writes the receiving side from
' the same object. Option Compare Text makes every string comparison here case-insensitive,
' including the EstadoFila codes and the tipo and pertenece checks.
Option Compare Text

Imports System.Threading.Tasks
Imports MySql.Data.MySqlClient
Imports modEntities

Public Class ClsProcesosContables
    Inherits modEntities.ClsMain

    ''' <summary>
    ''' Layout helper used in this class only to open and close the progress bar shown by
    ''' CargarSaldosEfectivo.
    ''' </summary>
    Public ClsL As New modFunciones.ClsLayout
    Private _Transferencia As transferencia
    Private _PrcesoCat As proceso_cat
    ''' <summary>
    ''' Payment form of the currency being bought; its cuenta_id and Moneda feed the purchase
    ''' entries and the exchange difference check.
    ''' </summary>
    Private _MonedaCompra As forma_pago
    ''' <summary>
    ''' Payment form the purchase is paid with; its cuenta_id is credited in the first pair of
    ''' purchase entries.
    ''' </summary>
    Private _MonedaPago As forma_pago
    ''' <summary>
    ''' Currencies touched by the transfer being saved or received; it is rebuilt at the start of
    ''' each persist call.
    ''' </summary>
    Private _lstMonedas As List(Of moneda)
    Private _lstTransferencias As List(Of transferencia)
    Private _lstTransferenciasLineasSelecc As List(Of transferencia_linea)
    ''' <summary>
    ''' Every property here follows the same pattern: the getter creates an empty object when the
    ''' backing field is Nothing, so readers never get Nothing. Assigning Nothing therefore resets
    ''' the value to a fresh empty one on the next read, which is how the persist methods clear
    ''' lstMonedas.
    ''' </summary>
    Public Property ProcCat As proceso_cat
        Get
            If _PrcesoCat Is Nothing Then _PrcesoCat = New proceso_cat
            Return _PrcesoCat
        End Get
        Set(ByVal value As proceso_cat)
            _PrcesoCat = value
        End Set
    End Property
    Property Transferencia As transferencia
        Get
            If _Transferencia Is Nothing Then _Transferencia = New transferencia
            Return _Transferencia
        End Get
        Set(ByVal value As transferencia)
            _Transferencia = value
        End Set
    End Property
    Property MonedaCompra As forma_pago
        Get
            If _MonedaCompra Is Nothing Then _MonedaCompra = New forma_pago
            Return _MonedaCompra
        End Get
        Set(ByVal value As forma_pago)
            _MonedaCompra = value
        End Set
    End Property
    Property MonedaPago As forma_pago
        Get
            If _MonedaPago Is Nothing Then _MonedaPago = New forma_pago
            Return _MonedaPago
        End Get
        Set(ByVal value As forma_pago)
            _MonedaPago = value
        End Set
    End Property
    Property lstMonedas As List(Of moneda)
        Get
            If _lstMonedas Is Nothing Then _lstMonedas = New List(Of moneda)
            Return _lstMonedas
        End Get
        Set(ByVal value As List(Of moneda))
            _lstMonedas = value
        End Set
    End Property
    Property lstTransferencias As List(Of transferencia)
        Get
            If _lstTransferencias Is Nothing Then _lstTransferencias = New List(Of transferencia)
            Return _lstTransferencias
        End Get
        Set(ByVal value As List(Of transferencia))
            _lstTransferencias = value
        End Set
    End Property
    Property lstTransferenciasLineasSelecc As List(Of transferencia_linea)
        Get
            If _lstTransferenciasLineasSelecc Is Nothing Then _lstTransferenciasLineasSelecc = New List(Of transferencia_linea)
            Return _lstTransferenciasLineasSelecc
        End Get
        Set(ByVal value As List(Of transferencia_linea))
            _lstTransferenciasLineasSelecc = value
        End Set
    End Property
    Public Sub CargarTransferencias(desde As Date, hasta As Date, realizadas As Boolean, Optional cajaId As Integer = 0)
        ' When realizadas is True, the current branch id goes in the first branch argument and 0
        ' in the second; when False, the order is reversed. Either way exactly one branch filter
        ' carries the current branch.
        lstTransferencias = transferencia.FillListByFilter(getConn, desde, hasta, IIf(realizadas, ClsVariablesSesion.Instancia.Sucursal.id, 0), IIf(Not realizadas, ClsVariablesSesion.Instancia.Sucursal.id, 0), Nothing, Nothing, False, True, cajaId)
    End Sub
    Public Function SucursalesExcludeActual() As List(Of sucursal)
        ' Keeps the active branches of the session's company, leaving out the session's own
        ' branch, so the result lists possible transfer destinations.
        Return ClsEnumerados.Instancia.lst_SucursalActivas.Where(Function(s) s.id <> ClsVariablesSesion.Instancia.Sucursal.id And s.empresa_id = ClsVariablesSesion.Instancia.Empresa.id).ToList()
    End Function

    ''' <summary>
    ''' Rebuilds the cash lines of Transferencia from ledger balances on a background task while the
    ''' UI thread pumps messages. The form is disabled for the duration and re-enabled on both the
    ''' normal path and the fault path.
    ''' </summary>
    Public Sub CargarSaldosEfectivo(Optional CajaOperacion As caja_operacion = Nothing, Optional tipo As String = "", Optional Caja As modEntities.caja = Nothing, Optional frm As Form = Nothing)
        ' DoEvents keeps the UI responsive during the wait, so disabling the form stops the user
        ' from starting other actions on the half-loaded transfer.
        If frm IsNot Nothing Then frm.Enabled = False

        ClsL.AbrirBarraProgreso(100, "Actualizando saldos de efectivo...", ProgressBarStyle.Marquee)
        Dim t1 As New Task(Sub()
                               ' Removes earlier cash lines first, so calling this again replaces
                               ' the balances instead of duplicating them; non-cash lines added by
                               ' the AgregarTransferenciaLinea overloads are kept.
                               Transferencia.lst_TransferenciaLinea.RemoveAll(Function(x) x.vEsEfectivo)

                               Dim lib_diario As New List(Of libro_diario)
                               Dim lst_CajaFP As New List(Of caja_forma_pago)
                               ' At register opening with an explicit Caja, that register's
                               ' balances are read; otherwise the current operation's caja_id is
                               ' used, or Nothing when CajaOperacion itself is Nothing.
                               If Caja IsNot Nothing AndAlso tipo = "APERTURA" Then
                                   lib_diario = libro_diario.FillListSaldosEfectivo(getConn,, Caja.id)
                               Else
                                   lib_diario = libro_diario.FillListSaldosEfectivo(getConn,, CajaOperacion?.caja_id)
                               End If

                               For Each [lib] In lib_diario
                                   Dim x As New transferencia_linea
                                   x.cuenta_id = [lib].cuenta_id
                                   ' The balance is shown as debe minus haber; for example debe
                                   ' 500 and haber 200 give v_saldo 300. The importe starts at 0,
                                   ' and PersistirTransferencia skips zero lines when it generates
                                   ' a transfer.
                                   x.v_saldo = [lib].debe - [lib].haber
                                   x.importe = 0
                                   Transferencia.lst_TransferenciaLinea.Add(x)
                               Next
                           End Sub)
        t1.Start()

        ' Polls the task until it finishes. On a fault, the progress bar and form are restored
        ' before the task's AggregateException is rethrown to the caller.
        While t1.Status <> TaskStatus.RanToCompletion
            Application.DoEvents()
            If t1.IsFaulted Then
                ClsL.CerrarBarraProgreso()
                If frm IsNot Nothing Then frm.Enabled = True
                Throw t1.Exception
            End If
        End While
        ClsL.CerrarBarraProgreso()
        If frm IsNot Nothing Then frm.Enabled = True
    End Sub

    ''' <summary>
    ''' Each instrument overload adds a line only when the instrument is already saved (id above 0);
    ''' unsaved ones are silently ignored.
    ''' </summary>
    Sub AgregarTransferenciaLinea(PagoTarjeta As pago_tarjeta)
        With PagoTarjeta
            If .id > 0 Then
                ' The card line carries the coupon total, the card's ledger account and the coupon
                ' id in the card slot, with every other source id left at 0.
                AgregarTransferenciaLinea(.Pago.v_total, .Tarjeta_Cobro.Tarjeta.cuenta_id, Nothing, .id, .vConciliado, Nothing, Nothing)
            End If
        End With
    End Sub
    Sub AgregarTransferenciaLinea(PagoVale As pago_vale)
        With PagoVale
            If .id > 0 Then
                Dim cuentaId = .Convenio.cuenta_id
                ' A voucher whose agreement has no account falls back to the account of its
                ' payment form.
                If cuentaId = 0 Then cuentaId = .Pago.Forma_pago.cuenta_id
                AgregarTransferenciaLinea(.vImporteTotal, cuentaId, Nothing, Nothing, .vConciliado, .id, Nothing)
            End If
        End With
    End Sub
    Sub AgregarTransferenciaLinea(Cheque As cheque)
        If Cheque.id > 0 Then
            Dim CuentaID As Integer
            ' Own cheques use their bank account; any other value of pertenece is treated as a
            ' third-party cheque.
            If Cheque.pertenece = "PROPIO" Then
                CuentaID = Cheque.banco_sucursal_cuenta_id
            Else
                ' All third-party cheques share the account of the first payment form typed CHEQUE
                ' TERCERO or E-CHEQ CHEQUE TERCERO.
                CuentaID = ClsEnumerados.Instancia.Formas_Pago.Find(Function(x) x.tipo = "CHEQUE TERCERO" OrElse x.tipo = "E-CHEQ CHEQUE TERCERO").cuenta_id
            End If
            AgregarTransferenciaLinea(Cheque.importe, CuentaID, Cheque.id, Nothing, Cheque.vConciliado, Nothing, Nothing)
        End If
    End Sub
    Sub AgregarTransferenciaLinea(PagoCuenta As pago_cuenta)
        With PagoCuenta
            If .id > 0 Then
                ' The line is booked to the acobrar account of the ledger account tied to the
                ' payment's bank account.
                AgregarTransferenciaLinea(.vImporte, .Banco_sucursal_cuenta.Cuenta.acobrar, Nothing, Nothing, .vConciliado, Nothing, .id)
            End If
        End With
    End Sub
    ''' <summary>
    ''' Core overload used by the instrument overloads. Ids passed as Nothing become 0, which
    ''' GenerarEgresosComprobantes and PersistirTransferencia read as that source not being present.
    ''' The line is only added in memory; PersistirTransferencia saves it.
    ''' </summary>
    Sub AgregarTransferenciaLinea(Importe As Decimal, CuentaId As Integer, ChequeID As Integer, PagoTarjetaID As Integer, Conciliado As Boolean, PagoValeId As Integer, PagoCuentaID As Integer)
        Dim Tr_linea As New transferencia_linea
        Tr_linea.importe = Importe
        Tr_linea.cuenta_id = CuentaId
        Tr_linea.cheque_id = ChequeID
        Tr_linea.pago_tarjeta_id = PagoTarjetaID
        Tr_linea.pago_vale_id = PagoValeId
        Tr_linea.conciliado = Conciliado
        Tr_linea.pago_cuenta_id = PagoCuentaID

        Me.Transferencia.lst_TransferenciaLinea.Add(Tr_linea)
    End Sub

    ''' <summary>
    ''' Applies the pending change of ProcCat according to its row state: N inserts, U updates and D
    ''' deletes. Any other state writes nothing.
    ''' </summary>
    Sub PersistirProcCat()
        With ProcCat
            If .EstadoFila = "N" Then

                .Insert(getConn, gettrn)
            ElseIf .EstadoFila = "U" Then
                .Update(getConn, gettrn)
            ElseIf .EstadoFila = "D" Then
                Try
                    .Delete(getConn, gettrn)
                Catch ex As Exception
                    ' A failed delete is reported and swallowed, so the caller's flow continues
                    ' and the cache reset below still runs.
                    MessageBox.Show("primero debe eliminar las lineas")
                End Try

            End If
        End With

        ' Drops the cached process category list held by ClsEnumerados so that it does not keep
        ' showing the old data.
        ClsEnumerados.Instancia.lstProcesoCat = Nothing
    End Sub


    ''' <summary>
    ''' Returns True or throws with a message naming the blocking instrument; it never returns
    ''' False.
    ''' </summary>
    Public Function SePuedeEliminarTransferencia(Tr As transferencia) As Boolean
        For Each TrLinea In Tr.lst_TransferenciaLinea
            ' Each line is checked as a card coupon if it has a saved card payment, else as a
            ' cheque if it has cheque movements, else as a voucher. Account payment lines are not
            ' checked.
            If TrLinea.Pago_tarjeta.id > 0 Then
                ' The coupon may be removed only while its latest movement still belongs to this
                ' transfer's sending process.
                If TrLinea.Pago_tarjeta.vUltimoMovimiento.proceso_id <> Tr.proceso_id Then
                    Throw New Exception("El cupón " & TrLinea.Pago_tarjeta.v_cuponLote & " ha sufrido movimientos posteriores a la transferencia.")
                End If
            ElseIf TrLinea.lstChequemovimiento.Any Then
                ' Cheques are matched by the transfer line of their latest movement rather than by
                ' process.
                If TrLinea.Cheque.vUltimoMovimiento.transferencia_linea_id <> TrLinea.id Then
                    Throw New Exception("El cheque " & TrLinea.Cheque.nro_cheque & " ha sufrido movimientos posteriores a la transferencia.")
                End If
            ElseIf TrLinea.Pago_Vale.id > 0 Then
                If TrLinea.Pago_Vale.vUltimoMovimiento.proceso_id <> Tr.proceso_id Then
                    Throw New Exception("El vale " & TrLinea.Pago_Vale.vNroComprobante & " ha sufrido movimientos posteriores a la transferencia.")
                End If
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Deletes a transfer together with everything both of its processes produced. Dependent rows
    ''' go first: cheque movements and lines, then comprobante movements, ledger rows and note
    ''' movements of both sides, then the transfer, and finally the two processes.
    ''' </summary>
    Sub EliminarTransferencia(Tr As transferencia)
        For Each Trlinea In Tr.lst_TransferenciaLinea
            If Trlinea.cheque_id > 0 Then
                For Each M In Trlinea.lstChequemovimiento
                    M.Delete(getConn, gettrn)
                Next
            End If
            Trlinea.Delete(getConn, gettrn)
        Next

        For Each M In Tr.Proceso.lstMovimientoComprobante
            M.Delete(getConn, gettrn)
        Next

        For Each M In Tr.ProcesoRecibido.lstMovimientoComprobante
            M.Delete(getConn, gettrn)
        Next

        For Each ld In Tr.ProcesoRecibido.lst_libro_diario
            ld.Delete(getConn, gettrn)
        Next
        For Each ld In Tr.Proceso.lst_libro_diario
            ld.Delete(getConn, gettrn)
        Next
        For Each bm In Tr.ProcesoRecibido.lstBilleteMovimiento
            bm.Delete(getConn, gettrn)
        Next
        For Each bm In Tr.Proceso.lstBilleteMovimiento
            bm.Delete(getConn, gettrn)
        Next
        ' The transfer row is deleted before the two process rows because it holds proceso_id and
        ' proceso_recibido_id.
        Tr.Delete(getConn, gettrn)
        Tr.ProcesoRecibido.Delete(getConn, gettrn)
        Tr.Proceso.Delete(getConn, gettrn)
    End Sub
    ''' <summary>
    ''' Variant used for register closing transfers. It removes each line's register payment row and
    ''' the line, then the sending process's note movements, the transfer and its sending process;
    ''' the receiving side and ledger rows are not touched here.
    ''' </summary>
    Sub EliminarTransferenciaCierreCaja(lstTransferenciaCierre As List(Of transferencia))

        For Each Tr In lstTransferenciaCierre
            For Each Trlinea In Tr.lst_TransferenciaLinea
                Trlinea.EstadoFila = "D"
                ' Only lines whose register payment row has a saved id delete that row before the
                ' line itself.
                If Trlinea.CajaFormaPago.id Then
                    Trlinea.CajaFormaPago.Delete(getConn, gettrn)
                End If
                Trlinea.Delete(ClsVariablesSesion.Instancia.getConn, gettrn)
            Next

            For Each bm In Tr.Proceso.lstBilleteMovimiento
                bm.Delete(getConn, gettrn)
            Next
            Tr.EstadoFila = "D"
            Tr.Delete(ClsVariablesSesion.Instancia.getConn, gettrn)
            Tr.Proceso.Delete(ClsVariablesSesion.Instancia.getConn, gettrn)
        Next

    End Sub

    ''' <summary>
    ''' Saves the sending side of Transferencia: a new process, the transfer row, its lines,
    ''' outgoing note and instrument movements and, when generarTransferencia is True, the ledger
    ''' entries. Omitted register ids default to 0, which means no origin check and no destination
    ''' register.
    ''' </summary>
    Sub PersistirTransferencia(Optional caja_origen_id As Integer = Nothing, Optional caja_destino_id As Integer = Nothing, Optional generarTransferencia As Boolean = True, Optional obser As String = "")
        Dim genTr As Boolean = generarTransferencia

        Dim Nuevo_Tr_linea As List(Of transferencia_linea)
        Nuevo_Tr_linea = New List(Of transferencia_linea)

        Dim fechahora = modEntities.ClsMain.FechaHora
        With Transferencia
            ' A new sending process is always created, replacing any Proceso already on the
            ' object.
            .Proceso = New proceso("TRANSFERENCIA CAJA", "", Nothing, "")
            .Proceso.sucursal_id = modEntities.ClsVariablesSesion.Instancia.Sucursal.id
            .Proceso.usuario_id = modEntities.ClsVariablesSesion.Instancia.Usuario.id
            .Proceso.fecha_operacion = FechaHoy

            'me aseguro de que el origen de la transferencia coincida con la operación actual
            If caja_origen_id > 0 Then
                'REV 35, porque tiene que se tiene que permitir hacer transferencias de saldo de otras cajas... exige una validación para saber si tiene acceso a esa caja !?... 
                If ClsVariablesSesion.Instancia.CajaOperacion.caja_id = caja_origen_id Then
                    .Proceso.caja_operacion_id = ClsVariablesSesion.Instancia.CajaOperacion.id
                Else
                    Throw New Exception("No tiene un tuno abierto en la caja de origen.")
                End If
            Else
                .Proceso.caja_operacion_id = Nothing
            End If
            .Proceso.observacion = obser
            ' The id returned by the process insert becomes the transfer's proceso_id, so the
            ' process must be inserted before the transfer.
            .proceso_id = .Proceso.Insert(getConn, gettrn)
            .sucursal_origen = ClsVariablesSesion.Instancia.Sucursal.id
            .usuario_registro = modEntities.ClsVariablesSesion.Instancia.Usuario.id
            .caja_destino_id = caja_destino_id
            .Insert(getConn, gettrn)

            ' Assigning Nothing makes the lazy getter start a new list, which is then seeded with
            ' the currency whose id is 1.
            lstMonedas = Nothing
            lstMonedas.Add(ClsEnumerados.Instancia.lst_Moneda.Where(Function(m) m.id = 1).First)

            'InsertUpdate los montos de las transferencias lineas
            'Valorización de cheques.
            For Each Tr_linea In .lst_TransferenciaLinea.Where(Function(lin) Not genTr OrElse lin.importe <> 0).ToList
                Tr_linea.transferencia_id = .id

                ' Only plain account lines (no cheque, card, voucher or account payment) go
                ' through the reconciliation split; instrument lines keep the conciliado value
                ' they were created with.
                If Tr_linea.cheque_id = 0 And Tr_linea.pago_tarjeta_id = 0 And Tr_linea.pago_vale_id = 0 And Tr_linea.pago_cuenta_id = 0 Then
                    Tr_linea.conciliado = False
                    ' The balance is the unreconciled balance of the line's account at the
                    ' transfer's origin time, limited to the register of the current operation.
                    Dim saldo As Decimal = libro_diario.getSaldoAFechaProceso(getConn, Tr_linea.cuenta_id, .fechahora_origen, False, 0, Tr_linea.conciliado, ClsVariablesSesion.Instancia.CajaOperacion.caja_id)
                    ' When the unreconciled balance covers only part of the amount, the line is
                    ' split. This line keeps the unreconciled part and stays unreconciled, and a
                    ' clone carries the rest marked reconciled. For example, importe 1000 with
                    ' saldo 600 leaves this line at 600 and adds a reconciled line of 400. A zero
                    ' balance moves the whole amount to the reconciled clone. A negative balance
                    ' leaves the line whole and marks it reconciled; a sufficient balance leaves
                    ' it whole and unreconciled.
                    If saldo >= 0 AndAlso saldo < Tr_linea.importe Then
                        ' The clone starts as a copy of the whole line, so after the original is
                        ' cut to saldo, subtracting gives the clone the remainder; for example
                        ' 1000 minus 600 leaves 400.
                        Dim nuevaLinea As transferencia_linea = Tr_linea.Clone()
                        Tr_linea.importe = saldo
                        ' When the original drops to 0, the clone takes over its register payment
                        ' row, because a zero original is not inserted when a transfer is
                        ' generated.
                        If Tr_linea.importe = 0 Then nuevaLinea.CajaFormaPago = Tr_linea.CajaFormaPago
                        nuevaLinea.importe = nuevaLinea.importe - Tr_linea.importe
                        nuevaLinea.conciliado = True
                        nuevaLinea.Insert(getConn, gettrn)
                        ' The register payment row is first pointed at the clone. If the original
                        ' is inserted below, it is repointed to the original, so the clone keeps
                        ' it only when the original stays at 0.
                        Tr_linea.CajaFormaPago.transferencia_linea_id = nuevaLinea.id
                        Tr_linea.CajaFormaPago.Update(getConn, gettrn)
                        Nuevo_Tr_linea.Add(nuevaLinea)
                    ElseIf saldo < 0 Then
                        Tr_linea.conciliado = True
                    End If
                End If

                ' Lines reduced to 0 by the split are not saved when generating a transfer;
                ' without generation every line is saved and linked to its register payment row.
                If Not genTr OrElse Tr_linea.importe <> 0 Then
                    Tr_linea.Insert(getConn, gettrn)
                    Tr_linea.CajaFormaPago.transferencia_linea_id = Tr_linea.id
                    Tr_linea.CajaFormaPago.Update(getConn, gettrn)
                End If

                lstMonedas.Add(Tr_linea.Cuenta.Moneda)
                ' Outgoing note movements are recorded for every processed line, even when no
                ' transfer entries are generated.
                GenerarEgresosBilletes(Tr_linea.v_lst_Billete, .proceso_id)
                If genTr Then
                    ' Instrument movements need the line id, so they are generated only after the
                    ' line insert above.
                    GenerarEgresosComprobantes(Tr_linea, fechahora, .proceso_id)
                End If
            Next
            ' Clones are appended after the loop, so they join the ledger entries but get no note
            ' or instrument movements of their own.
            Transferencia.lst_TransferenciaLinea.AddRange(Nuevo_Tr_linea)

            'Se deben eliminar los transferencia_lineas con importe=0. se dan de baja anteriormente,
            If genTr Then GenerarContabilidadTransferencia(Transferencia)
            .lst_TransferenciaLinea.RemoveAll(Function(x) x.importe = 0)
        End With
    End Sub

    ''' <summary>
    ''' For each note, saves the note and records an EGRESO movement tied to the given process and
    ''' the session's branch.
    ''' </summary>
    Sub GenerarEgresosBilletes(lstB As List(Of billete), proceso_id As Integer)
        For Each B In lstB
            B.InsertUpdate(getConn, gettrn)
            Dim BM As New billete_movimiento
            BM.tipo = "EGRESO"
            BM.proceso_id = proceso_id
            BM.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
            BM.billete_id = B.id
            BM.Insert(getConn, gettrn)
        Next
    End Sub
    ''' <summary>
    ''' Checks that each instrument on the line is still held and records a TRASLADO movement for
    ''' it, or throws and stops the save. The holding test is per register when register control is
    ''' on, otherwise per branch. A line with several source ids gets one movement for each.
    ''' </summary>
    Sub GenerarEgresosComprobantes(tl As transferencia_linea, fh As Date, proceso_id As Integer)
        Dim existeEnCartera As Boolean

        If tl.pago_tarjeta_id > 0 Then
            If modEntities.caja.UsaControlDeCaja Then
                ' With register control on, the coupon must still be held by the register of the
                ' line's register payment operation.
                existeEnCartera = tl.Pago_tarjeta.vEnCarteraCaja(tl.CajaFormaPago.CajaOperacion.caja_id)
            Else
                existeEnCartera = tl.Pago_tarjeta.v_EnSucursal
            End If
            If Not existeEnCartera Then Throw New Exception(String.Format("El cupón {0} ya no está disponible.", tl.Pago_tarjeta.v_cuponLote))
            Dim pt As New movimiento_comprobante
            pt.fechahora = fh
            pt.pago_tarjeta_id = tl.pago_tarjeta_id
            pt.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
            pt.usuario_id = ClsVariablesSesion.Instancia.Usuario.id
            pt.movimiento_estado_id = movimiento_estado.getIdEstado("TRASLADO", "NEUTRO")
            pt.proceso_id = proceso_id
            ' The register operation is copied only when the line's register payment has one,
            ' leaving the field unset otherwise.
            If tl.CajaFormaPago.caja_operacion_id > 0 Then pt.caja_operacion_id = tl.CajaFormaPago.caja_operacion_id
            pt.Insert(getConn, gettrn)
        End If

        If tl.cheque_id > 0 Then
            'Si estamos en el ultimo movimiento o en una cuenta de cheques pendientes a depositar
            If modEntities.caja.UsaControlDeCaja Then
                existeEnCartera = tl.Cheque.vEnCarteraCaja(tl.CajaFormaPago.CajaOperacion.caja_id)
            Else
                existeEnCartera = tl.Cheque.vEnCartera
            End If
            If Not existeEnCartera Then Throw New Exception(String.Format("El cheque {0} ya no está disponible.", tl.Cheque.nro_cheque))

            Dim M As New cheque_movimiento
            M.cheque_id = tl.cheque_id
            M.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
            ' Links the cheque movement to the line, so tl must already be inserted and carry its
            ' id.
            M.transferencia_linea_id = tl.id
            M.movimiento_estado_id = movimiento_estado.getIdEstado("TRASLADO", "NEUTRO")
            M.fechahora = fh
            If tl.CajaFormaPago.caja_operacion_id > 0 Then M.caja_operacion_id = tl.CajaFormaPago.caja_operacion_id
            M.Insert(getConn, gettrn)
        End If

        If tl.pago_vale_id > 0 Then
            If modEntities.caja.UsaControlDeCaja Then
                existeEnCartera = tl.Pago_Vale.vEnCarteraCaja(tl.CajaFormaPago.CajaOperacion.caja_id)
            Else
                existeEnCartera = tl.Pago_Vale.vEnCarteraSucursal
            End If
            If Not existeEnCartera Then Throw New Exception(String.Format("El cupón {0} ya no está disponible.", tl.Pago_Vale.vNroComprobante))
            Dim pv As New movimiento_comprobante
            pv.fechahora = fh
            pv.pago_vale_id = tl.pago_vale_id
            pv.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
            pv.usuario_id = ClsVariablesSesion.Instancia.Usuario.id
            pv.movimiento_estado_id = movimiento_estado.getIdEstado("TRASLADO", "NEUTRO")
            pv.proceso_id = proceso_id
            If tl.CajaFormaPago.caja_operacion_id > 0 Then pv.caja_operacion_id = tl.CajaFormaPago.caja_operacion_id
            pv.Insert(getConn, gettrn)
        End If

        If tl.pago_cuenta_id > 0 Then
            If modEntities.caja.UsaControlDeCaja Then
                existeEnCartera = tl.Pago_Cuenta.vEnCarteraCaja(tl.CajaFormaPago.CajaOperacion.caja_id)
            Else
                existeEnCartera = tl.Pago_Cuenta.vEnCarteraSucursal
            End If
            If Not existeEnCartera Then Throw New Exception(String.Format("El cupón {0} ya no está disponible.", tl.Pago_Cuenta.vNroComprobante))
            Dim pc As New movimiento_comprobante
            pc.fechahora = fh
            pc.pago_cuenta_id = tl.pago_cuenta_id
            pc.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
            pc.usuario_id = ClsVariablesSesion.Instancia.Usuario.id
            pc.movimiento_estado_id = movimiento_estado.getIdEstado("TRASLADO", "NEUTRO")
            pc.proceso_id = proceso_id
            If tl.CajaFormaPago.caja_operacion_id > 0 Then pc.caja_operacion_id = tl.CajaFormaPago.caja_operacion_id
            pc.Insert(getConn, gettrn)
        End If
    End Sub
    ''' <summary>
    ''' Builds one set of ledger entries per distinct currency among the line accounts. The transfer
    ''' is stored in the Transferencia property because ContableTransferencia reads it from there.
    ''' </summary>
    Sub GenerarContabilidadTransferencia(Transf As transferencia)
        Dim ListMonedas = (From x In Transf.lst_TransferenciaLinea
                           Select x.Cuenta.Moneda).ToList

        Transferencia = Transf
        ' Groups the currencies by id and keeps the first object of each group, so every currency
        ' is posted once.
        For Each M In (From mon In ListMonedas
                       Group mon By mon.id Into Group
                       Select Group.First).ToList
            ContableTransferencia(M)
        Next
    End Sub

    ''' <summary>
    ''' Posts, for currency M, a debit to the transfers account and a credit to the line's account
    ''' for each non-zero line. Currency 1 takes every line, while other currencies take only lines
    ''' whose account is in that currency. For example, lines in currencies 1 and 2 give a
    ''' currency-1 pass over both lines and a currency-2 pass over the second line only.
    ''' </summary>
    Private Sub ContableTransferencia(M As moneda)

        Dim LibD1 As New libro_diario
        Dim LstLibD As New List(Of libro_diario)

        For Each Tr_Linea In (From lin In Transferencia.lst_TransferenciaLinea
                              Where lin.importe <> 0 And (lin.Cuenta.moneda_id = M.id Or M.id = 1)).ToList
            LibD1 = New libro_diario
            With LibD1
                .proceso_id = Transferencia.proceso_id
                .sucursal_id = Transferencia.sucursal_origen
                ' The counter account is read from the CUENTA PARA TRANSFERENCIAS parameter and
                ' converted to Integer on every line.
                .cuenta_id = CInt(parametro.GetValor("CUENTA PARA TRANSFERENCIAS"))
                ' The amount is the line's peso value converted into M by CotizarDePeso, and the
                ' debit and the credit use the same figure.
                .debe = M.CotizarDePeso(Tr_Linea.v_importePeso)
                .haber = 0
                .entidad_id = Transferencia.SucursalOrigen.entidad_id
                .vencimiento = ClsMain.FechaHoy
                .moneda_id = M.id
                .conciliado = Tr_Linea.conciliado
                .comprobante = Transferencia.nro_transferencia
                LstLibD.Add(LibD1)
            End With

            LibD1 = New libro_diario
            With LibD1
                .proceso_id = Transferencia.proceso_id
                .sucursal_id = Transferencia.sucursal_origen
                .cuenta_id = Tr_Linea.cuenta_id
                .debe = 0
                .haber = M.CotizarDePeso(Tr_Linea.v_importePeso)
                .entidad_id = Transferencia.SucursalOrigen.entidad_id
                .vencimiento = ClsMain.FechaHoy
                .moneda_id = M.id
                .conciliado = Tr_Linea.conciliado
                .comprobante = Transferencia.nro_transferencia
                LstLibD.Add(LibD1)
                ' For cheque lines, the credit entry is attached to the line's latest cheque
                ' movement, or else to the cheque's latest movement, so its id can be stored after
                ' posting.
                If Tr_Linea.cheque_id > 0 Then
                    If Tr_Linea.lstChequemovimiento.Any Then
                        Tr_Linea.lstChequemovimiento.Last.LibroDiario = LibD1
                    Else
                        If Tr_Linea.Cheque.lstChequeMovimiento.Any Then
                            Tr_Linea.Cheque.vUltimoMovimiento.LibroDiario = LibD1
                        End If
                    End If
                End If
            End With

        Next
        ' All entries of this currency are posted together as one accounting entry.
        libro_diario.AsientoContable(LstLibD, getConn, gettrn)
        'Los cheques no son RecibidoTransf, se generan en el tuno actual.
        For Each Tr_Linea In (From lin In Transferencia.lst_TransferenciaLinea
                              Where (lin.cheque_id > 0)).ToList
            ' Copies the id of the posted ledger row into the cheque's latest movement and saves
            ' it.
            Tr_Linea.Cheque.vUltimoMovimiento.libro_diario_id = Tr_Linea.Cheque.vUltimoMovimiento.LibroDiario.id
            Tr_Linea.Cheque.vUltimoMovimiento.InsertUpdate(getConn, gettrn)
        Next
    End Sub

    'Compra MonedaExtranjera: 3 partes. Egreso de peso, ingreso de moneda, diferencia de cambio
    Sub PersistirComprarMoneda(Importe As Decimal, Cotizacion As Decimal, Optional RegistrarDiferencia As Boolean = True, Optional ByRef Proceso As modEntities.proceso = Nothing, Optional ByVal vencimientoPago As Date = #12:00:00 AM#)
        ' Records a currency purchase on the given process, or on a newly inserted COMPRA MONEDA
        ' EXTRANJERA process when none is supplied. The payment amount is posted in the payment
        ' currency and the converted amount in the bought currency, followed by the optional
        ' exchange difference.
        Dim Proc As modEntities.proceso
        ' Midnight is used as the "no date" value and becomes today.
        If vencimientoPago = #12:00:00 AM# Then vencimientoPago = FechaHoy

        If Proceso IsNot Nothing Then
            Proc = Proceso
        Else
            Proc = New modEntities.proceso("COMPRA MONEDA EXTRANJERA", "", Nothing, "")
            Proc.fecha_operacion = FechaHoy
            Proc.Insert(getConn, gettrn)
        End If

        AsientoCompraMonedaExtranjera(Proc, Importe, MonedaPago.Moneda, vencimientoPago)
        ' The bought amount is Importe converted with Cotizacion through moneda.Cotizar.
        AsientoCompraMonedaExtranjera(Proc, moneda.Cotizar(Importe, Cotizacion), MonedaCompra.Moneda, vencimientoPago)
        If RegistrarDiferencia Then DiferenciaDeCotizacion(MonedaCompra, Proc)
    End Sub
    ''' <summary>
    ''' Posts four entries of the same amount through the account described as MONEDA EXTRANJERA.
    ''' The first pair moves the amount from the MonedaPago account into that account. The second
    ''' pair moves it from that account into the MonedaCompra account, so for Importe 100 the middle
    ''' account nets to zero.
    ''' </summary>
    Friend Sub AsientoCompraMonedaExtranjera(Proc As proceso, Importe As Decimal, Moneda As moneda, Optional ByVal vencimientoPago As Date = #12:00:00 AM#)
        Dim libd As libro_diario
        Dim LstLibD As New List(Of libro_diario)
        If vencimientoPago = #12:00:00 AM# Then vencimientoPago = FechaHoy
        ' The description match is case-insensitive; First throws when no such account exists.
        Dim cuentaMonedaExtranjeraId As Integer = ClsEnumerados.Instancia.Cuentas.Where(Function(c) c.descripcion.ToUpper = "MONEDA EXTRANJERA").ToList.First.id

        'Primer asiento.
        libd = New libro_diario(cuentaMonedaExtranjeraId, Importe, 0, True, vencimientoPago, Proc.id, ClsVariablesSesion.Instancia.Sucursal.entidad_id, IIf(Moneda.moneda_base_id > 0, Moneda.moneda_base_id, Moneda.id), True, "", 0, 0)
        ' Entries are booked in the currency's base currency when it has one, otherwise in the
        ' currency itself.
        LstLibD.Add(libd)
        libd = New libro_diario(MonedaPago.cuenta_id, 0, Importe, True, vencimientoPago, Proc.id, ClsVariablesSesion.Instancia.Sucursal.entidad_id, IIf(Moneda.moneda_base_id > 0, Moneda.moneda_base_id, Moneda.id), True, "", 0, 0)
        LstLibD.Add(libd)
        'segundo asiento.
        libd = New libro_diario(MonedaCompra.cuenta_id, Importe, 0, True, FechaHoy, Proc.id, ClsVariablesSesion.Instancia.Sucursal.entidad_id, IIf(Moneda.moneda_base_id > 0, Moneda.moneda_base_id, Moneda.id), True, "", 0, 0)
        ' The second pair is always dated today, whatever vencimientoPago says.
        LstLibD.Add(libd)
        libd = New libro_diario(cuentaMonedaExtranjeraId, 0, Importe, True, FechaHoy, Proc.id, ClsVariablesSesion.Instancia.Sucursal.entidad_id, IIf(Moneda.moneda_base_id > 0, Moneda.moneda_base_id, Moneda.id), True, "", 0, 0)
        LstLibD.Add(libd)

        ' All four rows are posted as one accounting entry on the same process.
        libro_diario.AsientoContable(LstLibD, getConn, gettrn)
    End Sub
    ''' <summary>
    ''' Compares the payment form account's balance in its own currency, converted, with its balance
    ''' booked in currency 1. It posts the gap against the fixed account 51400002 in currency 1.
    ''' </summary>
    Public Sub DiferenciaDeCotizacion(FormaPago As forma_pago, Proc As proceso)
        'Genera asientos contables para la diferencia de cotización.
        If FormaPago.moneda_id = 1 Then Return
        Dim SaldoDiferenciaMonedaExtranjera As Decimal
        Dim SaldoDiferenciaCambio As Decimal
        SaldoDiferenciaCambio = libro_diario.SumatoriaCuenta(FormaPago.cuenta_id, ClsVariablesSesion.Instancia.Sucursal.id, 1)
        SaldoDiferenciaMonedaExtranjera = libro_diario.SumatoriaCuenta(FormaPago.cuenta_id, ClsVariablesSesion.Instancia.Sucursal.id, FormaPago.moneda_id)
        ' For example, a foreign balance that converts to 1050 against 1000 booked in currency 1
        ' gives dif 50, debited to the form's account.
        Dim dif As Decimal = FormaPago.Moneda.Cotizar(SaldoDiferenciaMonedaExtranjera) - SaldoDiferenciaCambio

        Dim libd As libro_diario
        If dif > 0 Then
            'genera
            libd = New libro_diario(FormaPago.cuenta_id, dif, 0, True, FechaHoy, Proc.id, ClsVariablesSesion.Instancia.Sucursal.entidad_id, 1, True, "", 0, 0)
            libd.Insert(getConn, gettrn)
            libd = New libro_diario(51400002, 0, dif, True, FechaHoy, Proc.id, ClsVariablesSesion.Instancia.Sucursal.entidad_id, 1, True, "", 0, 0)
            libd.Insert(getConn, gettrn)
        ElseIf dif < 0 Then
            dif *= -1
            libd = New libro_diario(51400002, dif, 0, True, FechaHoy, Proc.id, ClsVariablesSesion.Instancia.Sucursal.entidad_id, 1, True, "", 0, 0)
            libd.Insert(getConn, gettrn)
            libd = New libro_diario(FormaPago.cuenta_id, 0, dif, True, FechaHoy, Proc.id, ClsVariablesSesion.Instancia.Sucursal.entidad_id, 1, True, "", 0, 0)
            libd.Insert(getConn, gettrn)
        End If
    End Sub


    ''' <summary>
    ''' Saves the receiving side of Transferencia on a new process or on the one supplied, stamps
    ''' the receipt time and user, and records incoming movements. It then posts one ledger entry
    ''' per currency. It expects the sending side, with its process and lines, to be loaded already.
    ''' </summary>
    Sub PersistirRecepcionTransferencia(Optional proceso As proceso = Nothing)
        Dim billetes As New ClsBilletes
        Dim fechahora = modEntities.ClsMain.FechaHora
        With Transferencia
            ' A new receiving process is tied to the session's branch, user and open register
            ' operation.
            If proceso Is Nothing Then
                .ProcesoRecibido = New modEntities.proceso("TRANSFERENCIA CAJA", "", Nothing, "")
                .ProcesoRecibido.fecha_operacion = FechaHoy
                .ProcesoRecibido.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                .ProcesoRecibido.usuario_id = modEntities.ClsVariablesSesion.Instancia.Usuario.id
                .ProcesoRecibido.caja_operacion_id = ClsVariablesSesion.Instancia.CajaOperacion.id
                .proceso_recibido_id = .ProcesoRecibido.Insert(getConn, gettrn)
            Else
                Transferencia.ProcesoRecibido = proceso
                Transferencia.ProcesoRecibido.fecha_operacion = FechaHoy
                .ProcesoRecibido.caja_operacion_id = ClsVariablesSesion.Instancia.CajaOperacion.id
                ' A supplied process is inserted when it has no id yet and updated otherwise;
                ' either way it is moved to the current register operation.
                If .ProcesoRecibido.id = 0 Then .ProcesoRecibido.Insert(getConn, gettrn) Else .ProcesoRecibido.Update(getConn, gettrn)
                Transferencia.proceso_recibido_id = proceso.id
            End If
            .fechahora_recibido = modEntities.ClsMain.FechaHora
            .usuario_recibio = modEntities.ClsVariablesSesion.Instancia.Usuario.id
            .Update(getConn, gettrn)

            'Se generan los billetes
            For Each B In .Proceso.lstBilleteMovimiento
                ' Every note that left with the sending process gets a matching INGRESO movement
                ' on the receiving process.
                Dim BM As New billete_movimiento
                BM.tipo = "INGRESO"
                BM.proceso_id = Transferencia.proceso_recibido_id
                BM.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                BM.billete_id = B.billete_id
                BM.Insert(getConn, gettrn)
            Next

            ' Resets the currency list via the lazy getter and adds currency 1 first, so the
            ' currency-1 pass always runs.
            lstMonedas = Nothing
            lstMonedas.Add(ClsEnumerados.Instancia.lst_Moneda.Where(Function(m) m.id = 1).First)

            ' Zero lines get no incoming movements and add no currency.
            For Each Tr_linea In .lst_TransferenciaLinea.Where(Function(lin) lin.importe <> 0).ToList
                lstMonedas.Add(Tr_linea.Cuenta.Moneda)
                If Tr_linea.pago_tarjeta_id > 0 Then 'movimiento de entrada en la cartera tenedora
                    Dim pt As New movimiento_comprobante
                    pt.fechahora = fechahora
                    pt.pago_tarjeta_id = Tr_linea.pago_tarjeta_id
                    pt.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                    pt.usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                    pt.movimiento_estado_id = movimiento_estado.getIdEstado("INGRESO", "INGRESO")
                    pt.proceso_id = Transferencia.proceso_recibido_id
                    pt.Insert(getConn, gettrn)
                End If

                If Tr_linea.cheque_id > 0 Then
                    Dim M As New cheque_movimiento
                    M.cheque_id = Tr_linea.cheque_id
                    M.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                    M.transferencia_linea_id = Tr_linea.id
                    M.movimiento_estado_id = movimiento_estado.getIdEstado("INGRESO", "INGRESO")
                    M.fechahora = fechahora
                    M.Insert(getConn, gettrn)
                End If

                If Tr_linea.pago_vale_id > 0 Then
                    Dim pt As New movimiento_comprobante
                    pt.fechahora = fechahora
                    pt.pago_vale_id = Tr_linea.pago_vale_id
                    pt.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                    pt.usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                    pt.movimiento_estado_id = movimiento_estado.getIdEstado("INGRESO", "INGRESO")
                    pt.proceso_id = Transferencia.proceso_recibido_id
                    pt.Insert(getConn, gettrn)
                End If

                If Tr_linea.pago_cuenta_id > 0 Then
                    Dim pc As New movimiento_comprobante
                    pc.fechahora = fechahora
                    pc.pago_cuenta_id = Tr_linea.pago_cuenta_id
                    pc.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                    pc.usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                    pc.movimiento_estado_id = movimiento_estado.getIdEstado("INGRESO", "INGRESO")
                    pc.proceso_id = Transferencia.proceso_recibido_id
                    pc.Insert(getConn, gettrn)
                End If
            Next

            ' Groups the collected currencies by id, keeping the first object of each group, and
            ' posts each currency once.
            For Each M In (From mon In lstMonedas
                           Group mon By mon.id Into Group
                           Select Group.First).ToList
                ContableRecibirTransferencia(M)
            Next
        End With
    End Sub
    ''' <summary>
    ''' Mirror of ContableTransferencia for the receiving side. For each line it debits the line's
    ''' account for the destination branch and credits the transfers account for the origin branch.
    ''' Currency 1 again takes every line, and unlike the sending side, lines are not filtered by
    ''' importe.
    ''' </summary>
    Private Sub ContableRecibirTransferencia(M As moneda)

        Dim LibD1 As New libro_diario
        Dim LstLibD As New List(Of libro_diario)

        For Each Tr_Linea In (From lin In Transferencia.lst_TransferenciaLinea Where (lin.Cuenta.moneda_id = M.id Or M.id = 1)).ToList
            LibD1 = New libro_diario
            With LibD1
                .proceso_id = Transferencia.proceso_recibido_id
                .sucursal_id = Transferencia.sucursal_destino
                .cuenta_id = Tr_Linea.cuenta_id
                .debe = M.CotizarDePeso(Tr_Linea.v_importePeso)
                .haber = 0
                .entidad_id = Transferencia.SucursalDestino.entidad_id
                .vencimiento = ClsMain.FechaHoy
                .moneda_id = M.id
                .conciliado = Tr_Linea.conciliado
                LstLibD.Add(LibD1)
                ' The debit entry is attached to the cheque's latest movement so that the posted
                ' id can be copied into it below.
                If Tr_Linea.cheque_id > 0 Then
                    If Tr_Linea.Cheque.lstChequeMovimiento.Any Then
                        Tr_Linea.Cheque.vUltimoMovimiento.LibroDiario = LibD1
                    End If
                End If
            End With

            LibD1 = New libro_diario
            With LibD1
                .proceso_id = Transferencia.proceso_recibido_id
                .sucursal_id = Transferencia.sucursal_origen
                .cuenta_id = CInt(parametro.GetValor("CUENTA PARA TRANSFERENCIAS"))
                .debe = 0
                .haber = M.CotizarDePeso(Tr_Linea.v_importePeso)
                .entidad_id = Transferencia.SucursalOrigen.entidad_id
                .vencimiento = ClsMain.FechaHoy
                .moneda_id = M.id
                .conciliado = Tr_Linea.conciliado
                LstLibD.Add(LibD1)
            End With
        Next
        libro_diario.AsientoContable(LstLibD, getConn, gettrn)
        ' After posting, each cheque's latest movement receives the id of its ledger row and is
        ' saved.
        For Each Tr_Linea In (From lin In Transferencia.lst_TransferenciaLinea
                              Where (lin.cheque_id > 0)).ToList
            Tr_Linea.Cheque.vUltimoMovimiento.libro_diario_id = Tr_Linea.Cheque.vUltimoMovimiento.LibroDiario.id
            Tr_Linea.Cheque.vUltimoMovimiento.InsertUpdate(getConn, gettrn)
        Next
    End Sub
End Class
