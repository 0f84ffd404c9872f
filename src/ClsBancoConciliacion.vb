' Loads the journal lines of one bank account for a date range, attaches to each line its
' reconciliation record, its process and the one source document found for that process, and keeps
' running balances in step. The flow starts with CargarMovimientosBanco, which sets the opening
' balances and calls CalcularSaldos. RechazarCheque and DeshacerRechazoCheque then change the
' in-memory lists around the selected Movimiento. PersistirBancoConciliacion writes queued
' rejection processes and edited lines through getConn and gettrn. Banco_SucursalCuenta picks the
' account for every query, and the date 1900-01-01 serves throughout as the "not set" value for
' baja, rechazado and banco_conciliado.
Option Compare Text

Imports modEntities

Public Class ClsBancoConciliacion
    Inherits ClsMain

#Region "Variables & Properties"
    ''' <summary>
    ''' Each property below creates an empty instance or list the first time it is read, so callers
    ''' never get Nothing. Setting one to Nothing makes the next read return a fresh empty object,
    ''' which CargarMovimientosBanco relies on to clear lstProcesosRechazo.
    ''' </summary>
    Dim _Banco As banco
    Public Property Banco() As banco
        Get
            If _Banco Is Nothing Then
                _Banco = New banco
            End If
            Return _Banco
        End Get
        Set(ByVal value As banco)
            _Banco = value
        End Set
    End Property

    Dim _Banco_SucursalCuenta As banco_sucursal_cuenta
    Public Property Banco_SucursalCuenta() As banco_sucursal_cuenta
        Get
            If _Banco_SucursalCuenta Is Nothing Then
                _Banco_SucursalCuenta = New banco_sucursal_cuenta
            End If
            Return _Banco_SucursalCuenta
        End Get
        Set(ByVal value As banco_sucursal_cuenta)
            _Banco_SucursalCuenta = value
        End Set
    End Property

    Dim _Movimiento As libro_diario_av
    Public Property Movimiento() As libro_diario_av
        Get
            If _Movimiento Is Nothing Then
                _Movimiento = New libro_diario_av
            End If
            Return _Movimiento
        End Get
        Set(ByVal value As libro_diario_av)
            _Movimiento = value
        End Set
    End Property

    Dim _BancoOperacionCheque As banco_operacion_cheque
    Public Property BancoOperacionCheque() As banco_operacion_cheque
        Get
            If _BancoOperacionCheque Is Nothing Then
                _BancoOperacionCheque = New banco_operacion_cheque
            End If
            Return _BancoOperacionCheque
        End Get
        Set(ByVal value As banco_operacion_cheque)
            _BancoOperacionCheque = value
        End Set
    End Property

    Dim _lstMovimientos As List(Of libro_diario_av)
    Public Property lstMovimientos() As List(Of libro_diario_av)
        Get
            If _lstMovimientos Is Nothing Then
                _lstMovimientos = New List(Of libro_diario_av)
            End If
            Return _lstMovimientos
        End Get
        Set(ByVal value As List(Of libro_diario_av))
            _lstMovimientos = value
        End Set
    End Property

    Dim _lstBancoConciliacion As List(Of banco_conciliacion)
    Public Property lstBancoConciliacion() As List(Of banco_conciliacion)
        Get
            If _lstBancoConciliacion Is Nothing Then
                _lstBancoConciliacion = New List(Of banco_conciliacion)
            End If
            Return _lstBancoConciliacion
        End Get
        Set(ByVal value As List(Of banco_conciliacion))
            _lstBancoConciliacion = value
        End Set
    End Property

    Dim _lstProcesosRechazo As List(Of proceso)
    Public Property lstProcesosRechazo() As List(Of proceso)
        Get
            If _lstProcesosRechazo Is Nothing Then
                _lstProcesosRechazo = New List(Of proceso)
            End If
            Return _lstProcesosRechazo
        End Get
        Set(ByVal value As List(Of proceso))
            _lstProcesosRechazo = value
        End Set
    End Property

    ''' <summary>
    ''' Walks from account to branch to bank, keeping only accounts of the session company whose
    ''' baja is still the 1900-01-01 sentinel. Grouping by bank id returns each bank once even when
    ''' it has several branches or accounts, so two active accounts at one bank give one entry.
    ''' </summary>
    Public Function getBancos()
        Dim bancos = From bsc In ClsEnumerados.Instancia.lst_banco_sucursal_cuenta
                     Join bs In ClsEnumerados.Instancia.lst_banco_sucursal
                     On bsc.banco_sucursal_id Equals bs.banco_sucursal_id
                     Join b In ClsEnumerados.Instancia.lst_Banco
                     On bs.banco_id Equals b.id
                     Where bsc.baja = CDate("01-01-1900") And bsc.empresa_id = ClsVariablesSesion.Instancia.Empresa.id
                     Group By id = b.id Into Group
                     Select Group.First.b

        Return bancos.ToList
    End Function

    ''' <summary>
    ''' Returns the active accounts of the session company at the bank held in Banco, so Banco must
    ''' be set before calling.
    ''' </summary>
    Function getCuentasBancarias()

        Return (From bs In ClsEnumerados.Instancia.lst_banco_sucursal_cuenta
                Join bsi In ClsEnumerados.Instancia.lst_banco_sucursal
                On bs.banco_sucursal_id Equals bsi.banco_sucursal_id _
                Where bs.baja = CDate("01-01-1900") And bsi.banco_id = Banco.id And bs.empresa_id = ClsVariablesSesion.Instancia.Empresa.id
                Select bs).ToList
    End Function


    ''' <summary>
    ''' Opening balance at the start date of the last load; only CargarMovimientosBanco sets it, and
    ''' CalcularSaldos starts its running total from it.
    ''' </summary>
    Dim _saldoIni As Decimal = 0
    Public ReadOnly Property saldoIni() As Decimal
        Get
            Return _saldoIni
        End Get
    End Property

    ''' <summary>
    ''' Opening reconciled balance at the start date, the starting point for the reconciled running
    ''' total.
    ''' </summary>
    Dim _saldoIniConcil As Decimal = 0
    Public ReadOnly Property saldoIniConcil() As Decimal
        Get
            Return _saldoIniConcil
        End Get
    End Property

    Dim lstProcAj As New List(Of proceso)

#End Region


#Region "Operaciones"
    ''' <summary>
    ''' Fills lstMovimientos and lstBancoConciliacion for the account between desde and hasta. It
    ''' then batch-loads every related record keyed by the distinct process ids, or by line ids for
    ''' cheque movements, and links them to each line in memory instead of querying per line.
    ''' </summary>
    Public Sub CargarMovimientosBanco(ByVal desde As Date, ByVal hasta As Date)
        lstMovimientos = libro_diario_av.FillListMovimientosBanco(getConn, Banco_SucursalCuenta.cuenta_id, desde, hasta, False)
        lstBancoConciliacion = banco_conciliacion.FillListByFilter(getConn, desde, hasta, Banco_SucursalCuenta.cuenta_id)

        Dim lstProcesoIds = (From l As libro_diario_av In lstMovimientos Select l.proceso_id).Distinct.ToList
        Dim lstProcesos = proceso.FillListByProcesoIds(lstProcesoIds, getConn)

        Dim lstProcesosAjustados = proceso.FillListByProcesosAjustadosIds(lstProcesoIds, getConn)

        Dim lstBancoOperacion = banco_operacion.FillListByProcesoIds(lstProcesoIds, ClsVariablesSesion.Instancia.getConn)
        Dim lstBancoGasto = banco_gasto.FillListByProcesoIds(lstProcesoIds, ClsVariablesSesion.Instancia.getConn)
        Dim lstBancoGastoLinea = banco_gasto_linea.FillListByProcesoIds(lstProcesoIds, ClsVariablesSesion.Instancia.getConn)

        Dim lstOrdenPago = orden_pago.FillListByProcesoIds(lstProcesoIds, ClsVariablesSesion.Instancia.getConn)
        Dim lstTarjetaLiquidacion = tarjeta_liquidacion.FillListByProcesoIds(lstProcesoIds, ClsVariablesSesion.Instancia.getConn)

        Dim lstFactura = factura.FillListByProcesoIds(lstProcesoIds, ClsVariablesSesion.Instancia.getConn)
        Dim lstRecibo = recibo.FillListByProcesoIds(lstProcesoIds, ClsVariablesSesion.Instancia.getConn)


        ' Cheque movements are matched on the journal line id, not on the process, so each line
        ' gets only the cheque movement written against it.
        Dim lstChequeMovimientoIds = (From l As libro_diario_av In lstMovimientos Select l.id).Distinct.ToList
        Dim lstchequeMovimientos = cheque_movimiento.FillListByLibroDiarioIds(lstChequeMovimientoIds, ClsVariablesSesion.Instancia.getConn)

        Dim lstChequeIds = (From lcm As cheque_movimiento In lstchequeMovimientos Select lcm.cheque_id).Distinct.ToList
        Dim lstCheques = cheque.FillListByIds(lstChequeIds, ClsVariablesSesion.Instancia.getConn)

        ' Each line gets its reconciliation record by libro_diario_id and its process by
        ' proceso_id. Every line must find its process in lstProcesos, because the next statement
        ' writes to it.
        For Each lji In lstMovimientos
            lji.Banco_Conciliacion = lstBancoConciliacion.Find(Function(x) x.libro_diario_id = lji.id)
            lji.Proceso = lstProcesos.Find(Function(x) x.id = lji.proceso_id)
            lji.Proceso.lstProceso = New List(Of proceso)

            ' Empty defaults let later code read fields such as BancoGastoLinea.id or
            ' ChequeMovimiento.id without checking for Nothing; an id of 0 then means no linked
            ' document.
            lji.BancoOperacion = New banco_operacion
            lji.BancoGasto = New banco_gasto
            lji.BancoGastoLinea = New banco_gasto_linea
            lji.OrdenPago = New orden_pago
            lji.TarjetaLiquidacion = New tarjeta_liquidacion
            lji.Factura = New factura
            lji.ChequeMovimiento = New cheque_movimiento

            ' Adjusting processes that share this line's proceso_id become its lstProceso; FindAll
            ' yields an empty list when there are none.
            Dim listaAjusados = lstProcesosAjustados.FindAll(Function(x) x.proceso_id = lji.proceso_id)
            If Not listaAjusados Is Nothing Then
                lji.Proceso.lstProceso = listaAjusados
            End If

            ' Only one source document is attached, tried in this order: bank operation, bank
            ' expense line, bank expense, payment order, card settlement, invoice, receipt. For
            ' example, a process with both a banco_gasto and a banco_gasto_linea gets only the
            ' line.
            Dim boperacion = lstBancoOperacion.Find(Function(x) x.proceso_id = lji.proceso_id)
            If Not boperacion Is Nothing Then
                lji.BancoOperacion = boperacion
            Else
                Dim bGLinea = lstBancoGastoLinea.Find(Function(x) x.proceso_id = lji.proceso_id)
                If Not bGLinea Is Nothing Then
                    lji.BancoGastoLinea = bGLinea
                Else
                    Dim bgasto = lstBancoGasto.Find(Function(x) x.proceso_id = lji.proceso_id)
                    If Not bgasto Is Nothing Then
                        lji.BancoGasto = bgasto
                    Else
                        Dim oppla = lstOrdenPago.Find(Function(x) x.proceso_id = lji.proceso_id)
                        If Not oppla Is Nothing Then
                            lji.OrdenPago = oppla
                        Else
                            Dim tarjl = lstTarjetaLiquidacion.Find(Function(x) x.proceso_id = lji.proceso_id)
                            If Not tarjl Is Nothing Then
                                lji.TarjetaLiquidacion = tarjl
                            Else
                                Dim fact = lstFactura.Find(Function(x) x.proceso_id = lji.proceso_id)
                                If Not fact Is Nothing Then
                                    lji.Factura = fact
                                Else
                                    Dim rec = lstRecibo.Find(Function(x) x.proceso_id = lji.proceso_id)
                                    If Not rec Is Nothing Then
                                        lji.Recibo = rec
                                    End If
                                End If

                            End If
                        End If

                    End If
                End If
            End If

            Dim chmov = lstchequeMovimientos.Find(Function(x) x.libro_diario_id = lji.id)
            If Not chmov Is Nothing Then
                lji.ChequeMovimiento = chmov
                lji.ChequeMovimiento.Cheque = lstCheques.Find(Function(x) x.id = chmov.cheque_id)
            End If

        Next

        ' Both opening balances are taken at desde, so the running totals in CalcularSaldos
        ' continue from the state just before the first loaded line.
        _saldoIni = libro_diario.getSaldoAFecha(getConn, Banco_SucursalCuenta.cuenta_id, desde, True, 0, Nothing, Nothing, Nothing)
        _saldoIniConcil = libro_diario_av.getSaldoBancoConcilAFecha(getConn, Banco_SucursalCuenta.cuenta_id, desde)

        CalcularSaldos()

        ' Reloading discards any rejections prepared but not yet persisted, because the next read
        ' of lstProcesosRechazo gives a new empty list.
        lstProcesosRechazo = Nothing
    End Sub

    ''' <summary>
    ''' Walks lstMovimientos in list order and stores two running totals on each line. Every line
    ''' adds debe - haber + v_ajuste to the balance, and only lines with a reconciliation date other
    ''' than 1900-01-01 add it to the reconciled balance. Example: with both openings at 1000, a
    ''' reconciled debit of 200 gives 1200 and 1200, and a following unreconciled credit of 50 gives
    ''' 1150 and 1200.
    ''' </summary>
    Public Sub CalcularSaldos()
        Dim cs As Decimal = saldoIni
        Dim cs2 As Decimal = saldoIniConcil
        For Each lji In lstMovimientos
            cs = cs + (lji.debe - lji.haber + lji.v_ajuste)
            cs2 += IIf(lji.Banco_Conciliacion.banco_conciliado <> "1900-01-01", lji.debe - lji.haber + lji.v_ajuste, 0)
            lji.saldo = cs
            lji.v_SaldoConciliado = cs2
        Next

        ' The final totals become the account's current and reconciled balance.
        Banco_SucursalCuenta.v_saldo = cs
        Banco_SucursalCuenta.v_saldoConciliado = cs2

    End Sub

    ''' <summary>
    ''' Only prepares the rejection in memory. Nothing is written until PersistirBancoConciliacion
    ''' runs. The bank-account line is reversed as a credit of the cheque amount and counts as
    ''' reconciled today. The line tied to the cheque movement has its credit moved to debit.
    ''' Returns False, with nothing prepared, when the operation lacks that line.
    ''' </summary>
    Public Function RechazarCheque(ByVal boc As banco_operacion_cheque) As Boolean
        ' The cheque is marked before any checks, so the failure branch below has to undo these
        ' two fields.
        boc.Cheque.rechazado = FechaHoy
        boc.Cheque.EstadoFila = CEstadoFila.Update

        boc.ChequeMovimiento.Cheque = boc.Cheque

        ' The rejection process takes the original operation's comprobante and is dated on the
        ' rejection date. It stays queued in lstProcesosRechazo until persisted.
        Dim proc As New proceso("RECHAZO CHEQUE BANCO", boc.Banco_operacion.Proceso.comprobante,
                                boc.Cheque.rechazado, "")
        lstProcesosRechazo.Add(proc)

        Dim libroDocum As Boolean = False

        ' Walks the journal lines of the original bank operation. Copies get id 0 and proceso_id 0
        ' so that PersistirBancoConciliacion inserts them and links them to the new process id.
        For Each ld In boc.Banco_operacion.Proceso.lst_libro_diario
            If ld.cuenta_id = Banco_SucursalCuenta.cuenta_id Then
                Dim lcheque = ld.Clone()
                lcheque.id = 0
                lcheque.debe = 0
                lcheque.haber = boc.Cheque.importe
                lcheque.Proceso = proc
                lcheque.proceso_id = 0

                proc.lst_libro_diario.Add(lcheque)

                Dim lavCheque As New libro_diario_av
                lavCheque.FromLibroDiario(lcheque)
                lavCheque.Proceso = proc
                ' lavCheque and lcheque hold the same reconciliation object. Setting it to
                ' reconciled today also marks the journal line, and PersistirBancoConciliacion
                ' later sets its libro_diario_id from that line.
                lavCheque.Banco_Conciliacion = lcheque.Banco_Conciliacion
                lavCheque.Banco_Conciliacion.banco_conciliado = FechaHoy
                lavCheque.Banco_Conciliacion.EstadoFila = CEstadoFila.Update
                lavCheque.Banco_Conciliacion.observaciones += "Cheque Rechazado "
                lavCheque.ChequeMovimiento = boc.ChequeMovimiento

                ' The reversing line is shown right after the selected Movimiento, so the balances
                ' after it drop by the cheque amount. If Movimiento is not in the list, IndexOf
                ' gives -1 and the line goes first.
                lstMovimientos.Insert(lstMovimientos.IndexOf(Movimiento) + 1, lavCheque)
            ElseIf ld.id = boc.ChequeMovimiento.libro_diario_id Then
                libroDocum = True
                Dim lDocum = ld.Clone()
                lDocum.id = 0
                lDocum.debe = lDocum.haber
                lDocum.haber = 0
                lDocum.Proceso = proc
                lDocum.proceso_id = 0

                proc.lst_libro_diario.Add(lDocum)

            End If
        Next

        ' Without the document line the rejection is rolled back. The queued process is dropped,
        ' lines inserted for it are removed by reference, and the cheque returns to the 1900-01-01
        ' sentinel and the unset state.
        If Not libroDocum Then
            lstProcesosRechazo.Remove(proc)
            lstMovimientos.RemoveAll(Function(x) x.Proceso Is proc)
            boc.Cheque.rechazado = CDate("1900-01-01")
            boc.Cheque.EstadoFila = CEstadoFila.unset
            MessageBox.Show("No se puede rechazar el cheque por un problema con la Operación Bancaria." & vbNewLine &
                            "Consulte con el administrador del sistema.")
            Return False
        End If

        CalcularSaldos()
        Return True
    End Function

    ''' <summary>
    ''' Expects Movimiento to be the reversing line inserted by RechazarCheque, whose Proceso is the
    ''' queued rejection process and whose ChequeMovimiento carries the rejected cheque. Both are
    ''' removed by reference and the balances recomputed.
    ''' </summary>
    Public Sub DeshacerRechazoCheque()
        Movimiento.ChequeMovimiento.Cheque.rechazado = CDate("1900-01-01")
        Movimiento.ChequeMovimiento.Cheque.EstadoFila = CEstadoFila.unset

        lstProcesosRechazo.Remove(Movimiento.Proceso)

        lstMovimientos.Remove(Movimiento)

        CalcularSaldos()
    End Sub

    ''' <summary>
    ''' Writes the cheque movement straight away inside the current transaction, in the state found
    ''' by name "EN CARTERA - RECHAZADO BANCO" / "INGRESO". It then clears the cheque's cached
    ''' movement list.
    ''' </summary>
    Public Sub IngresarChequeRechazado(ByVal c As cheque)
        Dim fechaHoraActual = FechaHora

        Dim chmov = New cheque_movimiento With {.cheque_id = c.id,
                                                .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id,
                                                .movimiento_estado_id = movimiento_estado.getIdEstado(
                                                                                    "EN CARTERA - RECHAZADO BANCO", "INGRESO"),
                                                .fechahora = fechaHoraActual}
        chmov.Insert(getConn, gettrn)

        c.lstChequeMovimiento = Nothing

    End Sub

    ''' <summary>
    ''' Reads the stored reconciliation date by the record's libro_diario_id rather than using the
    ''' in-memory value of bc.
    ''' </summary>
    Public Function getFechaConciliado(ByVal bc As banco_conciliacion) As Date
        Dim b As New banco_conciliacion
        b.FillBybanco_conciliacion(bc.libro_diario_id, getConn)
        Return b.banco_conciliado
    End Function

    ''' <summary>
    ''' One timestamp is taken up front so every record stamped in this run shares the same
    ''' reconciliation and rejection time.
    ''' </summary>
    Public Sub PersistirBancoConciliacion()
        Dim fechaHoraActual = FechaHora

        ' Rejection processes go first, dated today, so their journal lines are written and their
        ' reconciliation records can point at the line ids before the edited lines are processed
        ' below.
        For Each p In lstProcesosRechazo
            p.fecha_operacion = FechaHoy
            p.Insert(getConn, gettrn)
            For Each ld In p.lst_libro_diario
                ld.proceso_id = p.id
            Next

            libro_diario.AsientoContable(p.lst_libro_diario, getConn, gettrn)

            For Each ld In p.lst_libro_diario
                ld.Banco_Conciliacion.libro_diario_id = ld.id
            Next
        Next

        ' Foreign-currency lines (moneda_id other than 1) that carry a bank expense line need the
        ' full journal of their processes. That journal is used for the permuta lookup and for
        ' moving due dates, so it is loaded once here.
        Dim lstLD = lstMovimientos.FindAll(Function(x) x.moneda_id <> 1 AndAlso x.BancoGastoLinea.id > 0)
        Dim lstLDProcesoId = (From ld In lstLD Select ld.proceso_id).Distinct.ToList
        Dim lstLibroDiarioEx = libro_diario.FillListByProcesoIds(lstLDProcesoId, getConn)

        ' VB evaluates And before Or, so the fourth test reads as "reconciled date set and no user
        ' yet". A line is kept when it was edited, its reconciliation was touched, it has an
        ' unsaved adjusting process with lines, it is newly reconciled, or its expense line was
        ' touched.
        Dim lstMovEdit = (From mov In lstMovimientos Where
                          mov.EstadoFila = CEstadoFila.Update Or
                          mov.Banco_Conciliacion.EstadoFila <> CEstadoFila.unset Or
                          mov.Proceso.lstProceso.Exists(Function(x) x.lst_libro_diario.Count > 0 And x.id = 0) Or
                          mov.Banco_Conciliacion.banco_conciliado <> "1900-01-01" And mov.Banco_Conciliacion.usuario_id = 0 Or
                          mov.BancoGastoLinea.EstadoFila <> CEstadoFila.unset).ToList

        For Each mov In lstMovEdit
            ''Si tiene las misma fuente y moneda distinta es una Compra Venta E permuta
            Dim lstPermuta As New List(Of libro_diario)
            ' For foreign-currency lines the peso counterpart is found among the process's journal
            ' lines. It is the one on the expense's bank account whose credit equals
            ' vImportePesosAdic of the freshly loaded expense line.
            If mov.moneda_id <> 1 Then
                Dim bgl As New banco_gasto_linea
                bgl.FillBybanco_gasto_linea(mov.BancoGastoLinea.id, getConn)

                lstPermuta = lstLibroDiarioEx.FindAll(Function(x) x.proceso_id = mov.proceso_id AndAlso
                                                            x.moneda_id = 1 AndAlso
                                                            x.cuenta_id = mov.BancoGastoLinea.Banco_gasto.Banco_sucursal_cuenta.cuenta_id AndAlso
                                                            x.v_ImporteAcreedor = bgl.vImportePesosAdic)
            End If

            ' An edited line is only written when its due date changed, and the change is logged
            ' with old and new dates. For expense-line movements, every journal line of the
            ' process is moved to the same date.
            If mov.EstadoFila = CEstadoFila.Update Then
                Dim lib_viejo = New libro_diario
                lib_viejo.FillBylibro_diario(mov.id, getConn)
                If lib_viejo.vencimiento <> mov.vencimiento Then
                    Dim strLog = "MODIFICACION FECHA LIBRO DIARIO DESDE CONCILIACIÓN BANCARIA. Comprob:" & mov.comprobante &
                        ". Importe: $" & mov.v_Importe & ". Fecha Anterior: " & lib_viejo.vencimiento.ToShortDateString &
                        " Nueva: " & mov.vencimiento.ToShortDateString & ". Usuario: " & ClsVariablesSesion.Instancia.Usuario.AyN
                    Dim log As New log("MODIFICACION LIBRO DIARIO", "libro_diario", mov.id, strLog)
                    log.Insert(getConn, gettrn)

                    mov.Update(getConn, gettrn)

                    If mov.BancoGastoLinea.id > 0 Then
                        For Each ld In lstLibroDiarioEx.FindAll(Function(x) x.proceso_id = mov.proceso_id)
                            ld.vencimiento = mov.vencimiento
                            ld.Update(getConn, gettrn)
                        Next
                    End If

                End If
            End If

            Dim bc = mov.Banco_Conciliacion
            ' New reconciliation records point at their own line. Rejection lines already got
            ' their id in the first loop above, so this leaves them unchanged.
            If bc.libro_diario_id = 0 Then
                bc.libro_diario_id = mov.id
            End If

            ' Unsaved adjusting processes are inserted with the line's fechahora, creating their
            ' category first if it has no id, and their journal lines are then written under the
            ' new process id.
            For Each p In mov.Proceso.lstProceso
                If p.id = 0 Then
                    If p.Proceso_cat.id = 0 Then
                        p.proceso_cat_id = p.Proceso_cat.Insert(getConn, gettrn)
                    End If
                    p.fecha_operacion = mov.fechahora
                    p.id = p.Insert(getConn, gettrn)

                    For Each ld In p.lst_libro_diario
                        ld.proceso_id = p.id
                    Next

                    libro_diario.AsientoContable(p.lst_libro_diario, getConn, gettrn)
                End If
            Next

            ' A newly reconciled line gets the current user, and its date is replaced by the run
            ' timestamp. Own cheques are flagged as bank-reconciled. The same record is then
            ' cloned onto the peso counterpart lines and onto every adjusting journal line, so
            ' they are reconciled together.
            If bc.usuario_id = 0 And bc.banco_conciliado <> "1900-01-01" Then


                bc.usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                bc.banco_conciliado = fechaHoraActual

                If mov.ChequeMovimiento.id > 0 And mov.ChequeMovimiento.Cheque.pertenece = "PROPIO" Then
                    mov.ChequeMovimiento.Cheque.conciliacion_banco = True
                    mov.ChequeMovimiento.Cheque.Update(getConn, gettrn)
                End If

                bc.InsertUpdate(getConn, gettrn)

                If mov.moneda_id <> 1 Then
                    For Each bp In lstPermuta
                        Dim bcPer = bc.Clone
                        bcPer.libro_diario_id = bp.id
                        bcPer.InsertUpdate(getConn, gettrn)
                    Next
                End If

                For Each p In mov.Proceso.lstProceso
                    For Each ld In p.lst_libro_diario
                        Dim bcPer = bc.Clone
                        bcPer.libro_diario_id = ld.id
                        bcPer.InsertUpdate(getConn, gettrn)
                    Next
                Next

            ElseIf bc.EstadoFila = CEstadoFila.Delete Then
                Dim bc_old = New banco_conciliacion
                bc_old.FillBybanco_conciliacion(bc.libro_diario_id, getConn)

                If bc_old.libro_diario_id > 0 Then
                    'Si estaba conciliada logeamos el movimiento histórico
                    Dim strLogLD = "Operación Bancaria - Comprob:" & mov.comprobante &
                        ". Importe: $" & mov.v_ImporteAjustado & ". Conciliado el " & bc_old.banco_conciliado.ToShortDateString &
                        " Desconciliado el " & FechaHoy.ToShortDateString
                    Dim logLD As New log("DESCONCILIAR OPERACION BANCARIA", "banco_operacion", mov.id, strLogLD)
                    logLD.Insert(getConn, gettrn)

                    bc.Delete(getConn, gettrn)

                    If mov.moneda_id <> 1 Then
                        For Each bp In lstPermuta
                            Dim bcPer = New banco_conciliacion
                            bcPer.FillBybanco_conciliacion(bp.id, getConn)
                            bcPer.Delete(getConn, gettrn)
                        Next
                    End If

                    For Each p In mov.Proceso.lstProceso
                        For Each ld In p.lst_libro_diario
                            ld.Banco_Conciliacion.Delete(getConn, gettrn)
                        Next
                    Next
                End If

            End If

            ' Cheques left in the Update state by RechazarCheque get the run timestamp as their
            ' rejection date when they are written.
            For Each boc In mov.BancoOperacion.lst_BancoOperacionCheque.FindAll(Function(x) x.Cheque.EstadoFila = CEstadoFila.Update)
                boc.Cheque.rechazado = fechaHoraActual
                boc.Cheque.Update(getConn, gettrn)
            Next

            bc = Nothing

            ' Expense-line changes are handed to ClsBancoGastos only when the line is in the
            ' Update or Delete state; unchanged lines are skipped.
            If mov.BancoGastoLinea.id > 0 Then
                Dim cBancoGasto As New ClsBancoGastos
                cBancoGasto.BancoGastoLinea = mov.BancoGastoLinea
                If mov.BancoGastoLinea.EstadoFila = CEstadoFila.Update Then
                    cBancoGasto.PersistirCambiosBancoLinea()
                ElseIf mov.BancoGastoLinea.EstadoFila = CEstadoFila.Delete Then
                    cBancoGasto.PersistirCambiosBancoLinea()
                End If
            End If
        Next

    End Sub

#End Region

End Class
