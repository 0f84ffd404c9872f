' Records a bank operation (a transfer, deposit, extraction or COBRO) together with its banknotes,
' cheques and payment vouchers, posts its journal entries, and can delete it again. The edited
' operation lives in BancoOperacion, and the lazy lists around it feed the selection screens with
' account balances. PersistirBancoOperacion inserts the proceso first, then the operation, then
' its child rows, and finally calls ContableOperacionBancaria once for each base currency.
' EliminarOperacionBancaria removes the same rows in dependency order. Every write is given
' getConn and gettrn. With Option Compare Text, the string tests on tipo and pertenece ignore
' case.
Option Compare Text
Imports modEntities
Imports modFunciones
Imports modReportes
Imports MySql.Data.MySqlClient

Public Class ClsBancoOperacion
    Inherits ClsMain

    ''' <summary>
    ''' The operation being built or deleted. It is created empty on first read, so callers never
    ''' get Nothing, and PersistirBancoOperacion and EliminarOperacionBancaria both act on whatever
    ''' instance it holds.
    ''' </summary>
    Private _BancoOperacion As banco_operacion
    Public Property BancoOperacion() As banco_operacion
        Get
            If _BancoOperacion Is Nothing Then
                _BancoOperacion = New banco_operacion
            End If
            Return _BancoOperacion
        End Get
        Set(ByVal value As banco_operacion)
            _BancoOperacion = value
        End Set
    End Property

    Private _BancoOperacionCheque As banco_operacion_cheque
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

    Private _BancoOperacionComprobante As banco_operacion_comprobante
    Public Property BancoOperacionComprobante() As banco_operacion_comprobante
        Get
            If _BancoOperacionComprobante Is Nothing Then
                _BancoOperacionComprobante = New banco_operacion_comprobante
            End If
            Return _BancoOperacionComprobante
        End Get
        Set(ByVal value As banco_operacion_comprobante)
            _BancoOperacionComprobante = value
        End Set
    End Property

    Private _MonedaOrigen As moneda
    Public Property MonedaOrigen() As moneda
        Get
            If _MonedaOrigen Is Nothing Then
                _MonedaOrigen = New moneda
            End If
            Return _MonedaOrigen
        End Get
        Set(ByVal value As moneda)
            _MonedaOrigen = value
        End Set
    End Property

    Private _MonedaDestino As moneda
    Public Property MonedaDestino() As moneda
        Get
            If _MonedaDestino Is Nothing Then
                _MonedaDestino = New moneda
            End If
            Return _MonedaDestino
        End Get
        Set(ByVal value As moneda)
            _MonedaDestino = value
        End Set
    End Property


    ''' <summary>
    ''' Currencies collected by PersistirBancoOperacion for journal posting. Setting the property to
    ''' Nothing makes the next read return a new empty list.
    ''' </summary>
    Private _lstMonedas As List(Of moneda)
    Public Property lstMonedas() As List(Of moneda)
        Get
            If _lstMonedas Is Nothing Then
                _lstMonedas = New List(Of moneda)
            End If
            Return _lstMonedas
        End Get
        Set(ByVal value As List(Of moneda))
            _lstMonedas = value
        End Set
    End Property

    Private _lstBancoOperacion As List(Of banco_operacion)
    Public Property lstBancoOperacion() As List(Of banco_operacion)
        Get
            If _lstBancoOperacion Is Nothing Then
                _lstBancoOperacion = New List(Of banco_operacion)
            End If
            Return _lstBancoOperacion
        End Get
        Set(ByVal value As List(Of banco_operacion))
            _lstBancoOperacion = value
        End Set
    End Property

    ''' <summary>
    ''' Computed from SaldosBancos() with its default arguments on the first read only. Assign
    ''' Nothing to force a fresh query on the next read.
    ''' </summary>
    Private _lstBancoCuentaSaldo As List(Of banco_sucursal_cuenta)
    Public Property lstBancoCuentaSaldo() As List(Of banco_sucursal_cuenta)
        Get
            If _lstBancoCuentaSaldo Is Nothing Then
                _lstBancoCuentaSaldo = SaldosBancos()
            End If
            Return _lstBancoCuentaSaldo
        End Get
        Set(ByVal value As List(Of banco_sucursal_cuenta))
            _lstBancoCuentaSaldo = value
        End Set
    End Property

    ''' <summary>
    ''' Filled lazily from SaldosEfectivo. It is typed IList because that method returns a list of
    ''' an anonymous type.
    ''' </summary>
    Private _lstEfectivoSaldo As IList
    Public Property lstEfectivoSaldo() As IList
        Get
            If _lstEfectivoSaldo Is Nothing Then
                _lstEfectivoSaldo = SaldosEfectivo()
            End If
            Return _lstEfectivoSaldo
        End Get
        Set(ByVal value As IList)
            _lstEfectivoSaldo = value
        End Set
    End Property

    ''' <summary>
    ''' Returns cash balances as anonymous rows with id, v_saldo, Moneda, v_Descripcion and
    ''' v_cuentaSaldo. caja_id stays Nothing when cash-box control is off. It becomes 0 when control
    ''' is on but the user has no valid cash box, and otherwise holds the open cash box's id.
    ''' </summary>
    Public Function SaldosEfectivo()
        Dim lstLibroDiario As New List(Of libro_diario)
        Dim caja_id As Integer? = Nothing
        If caja.UsaControlDeCaja Then
            caja_id = 0
            If ClsVariablesSesion.Instancia.Usuario.CajaValida Then
                caja_id = ClsVariablesSesion.Instancia.CajaOperacion.caja_id
            End If
        End If
        lstLibroDiario = libro_diario.FillListSaldosEfectivo(getConn, caja_id:=caja_id)
        ' A placeholder row with cuenta_id 0 goes in at index 0. For that row v_cuentaSaldo is
        ' just "(Seleccione una cuenta)", because the If yields "" and Trim removes the trailing
        ' space.
        Dim ldVacio As New libro_diario
        ldVacio.Cuenta.descripcion = "(Seleccione una cuenta)"
        lstLibroDiario.Insert(0, ldVacio)

        ' v_cuentaSaldo joins the description, symbol and amount rounded to 2 places. For example,
        ' description "Caja", symbol "$" and importe 1234.567 give "Caja $1234.57".
        Return lstLibroDiario.Select(Function(ld As libro_diario) New With {.id = ld.cuenta_id, .v_saldo = ld.v_Importe, .Moneda = ld.Moneda, .v_Descripcion = ld.Cuenta_Descripcion, .v_cuentaSaldo = (ld.Cuenta_Descripcion & " " & If(ld.cuenta_id = 0, "", ld.Moneda.simbolo & Math.Round(ld.v_Importe, 2)).ToString).Trim}).ToList
    End Function

    ''' <summary>
    ''' Lists the accounts of EFECTIVO payment forms in the given currency that are enabled for the
    ''' session's branch through forma_pago_sucursal. A "(Seleccione una cuenta)" placeholder with
    ''' no id comes first.
    ''' </summary>
    Public Function CuentasEfectivo(ByVal moneda As moneda) As List(Of cuenta)

        Dim lstCuentas = (From fp As forma_pago In ClsEnumerados.Instancia.Formas_Pago Join fps As forma_pago_sucursal In ClsEnumerados.Instancia.lstFormasPagoSucursal
                          On fp.id Equals fps.forma_pago_id
                         Where fp.Cuenta.moneda_id = moneda.id And fp.tipo = "EFECTIVO" And fps.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                         Select fp.Cuenta).ToList

        Dim plan As New cuenta
        plan.descripcion = "(Seleccione una cuenta)"
        lstCuentas.Insert(0, plan)

        Return lstCuentas
    End Function

    ''' <summary>
    ''' Builds the bank-account list with reconciled balances for the session's company. An account
    ''' is active when baja equals the 1900-01-01 sentinel or lies after FechaHoy. With ExcluirCT,
    ''' accounts of tipo "CUENTA TARJETA" are left out.
    ''' </summary>
    Public Function SaldosBancos(Optional ByVal ExcluirCT As Boolean = False) As List(Of banco_sucursal_cuenta)
        Dim lstLibroDiario = libro_diario.FillListSaldosConciliadoBancos(getConn)

        Dim lstBancoCuentaSaldo As New List(Of banco_sucursal_cuenta)
        Dim lstBancoSucursalCuenta As New List(Of banco_sucursal_cuenta)
        If ExcluirCT Then
            lstBancoSucursalCuenta = ClsEnumerados.Instancia.lst_banco_sucursal_cuenta.FindAll(Function(x) x.tipo <> "CUENTA TARJETA")
        Else
            lstBancoSucursalCuenta = ClsEnumerados.Instancia.lst_banco_sucursal_cuenta
        End If
        For Each bsc As banco_sucursal_cuenta In lstBancoSucursalCuenta.Where(Function(c) (c.baja = Date.Parse("1900-01-01") Or c.baja > FechaHoy) And c.empresa_id = ClsVariablesSesion.Instancia.Empresa.id).ToList
            ' The balance is debe minus haber of the first journal row found for that account. For
            ' example, debe 1500 and haber 400 give 1100, and an account with no row gets 0.
            ' v_saldo is written onto the objects held in ClsEnumerados' list itself, not onto
            ' copies.
            Dim ld = lstLibroDiario.Find(Function(x) x.cuenta_id = bsc.cuenta_id)
            If ld IsNot Nothing Then
                bsc.v_saldo = ld.debe - ld.haber
            Else
                bsc.v_saldo = 0
            End If
            lstBancoCuentaSaldo.Add(bsc)
        Next

        ' A placeholder whose branch name reads "(Seleccione una cuenta)" is inserted at index 0.
        Dim bancocuenta = New banco_sucursal_cuenta
        bancocuenta.Banco_sucursal.nombre = "(Seleccione una cuenta)"
        lstBancoCuentaSaldo.Insert(0, bancocuenta)

        Return lstBancoCuentaSaldo
    End Function

    ''' <summary>
    ''' Saves BancoOperacion and everything attached to it. The proceso is inserted first because
    ''' its id is stamped on the operation, the banknote movements, the voucher movements and the
    ''' journal rows. The operation is inserted before the cheques and vouchers so that its id
    ''' exists for their banco_operacion_id.
    ''' </summary>
    Public Sub PersistirBancoOperacion()
        With BancoOperacion
            Dim ld As New libro_diario
            Dim lst_ld As New List(Of libro_diario)

            .Proceso = New proceso(.tipo, .nro_referencia, .fechahora)
            .proceso_id = .Proceso.Insert(getConn, gettrn)
            .usuario_id = ClsVariablesSesion.Instancia.Usuario.id

            Dim cuenta_id As Integer
            Dim importe As Decimal
            ' Picks the account whose balance the operation changes, together with the signed
            ' amount. For TRANSFERENCIA and DEPOSITO this is the destination account, with
            ' v_importePeso converted into that account's currency. For EXTRACCION it is the
            ' origin account, with importe negated.
            If .tipo = "TRANSFERENCIA" Or .tipo = "DEPOSITO" Then
                cuenta_id = .Banco_sucursal_cuenta_destino.cuenta_id
                importe = .Banco_sucursal_cuenta_destino.Moneda.CotizarDePeso(.v_importePeso)
            ElseIf .tipo = "EXTRACCION" Then
                cuenta_id = .Banco_sucursal_cuenta_origen.cuenta_id
                importe = -.importe
            End If

            ' The stored balance is the account balance up to tomorrow plus the signed amount in the
            ' account's currency. For example, a balance of 1000 and an EXTRACCION of 200 store 800.
            ' COBRO keeps whatever saldo it already had.
            If .tipo <> "COBRO" Then
                .saldo = libro_diario.getSaldoAFecha(getConn, cuenta_id, FechaHoy.AddDays(1), True) + importe
            End If
            .Insert(getConn, gettrn)

            ' Each banknote is upserted, then gets a movement tied to the proceso. A DEPOSITO
            ' records EGRESO because the notes leave, and every other tipo records INGRESO.
            For Each b As billete In .v_lst_Billete
                b.InsertUpdate(getConn, gettrn)

                Dim bm As New billete_movimiento
                If .tipo = "DEPOSITO" Then
                    bm.tipo = "EGRESO"
                Else
                    bm.tipo = "INGRESO"
                End If
                bm.proceso_id = .proceso_id
                bm.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                bm.billete_id = b.id
                bm.Insert(getConn, gettrn)
            Next

            ' A new own cheque (id 0, PROPIO) is inserted first. If its number already exists on
            ' that bank account, it first takes the number cheque.ReturnLastNro gives. An existing
            ' third-party cheque is only linked. For any other combination boc.cheque_id is left
            ' as it was.
            For Each boc In .lst_BancoOperacionCheque
                If boc.Cheque.id = 0 And boc.Cheque.pertenece = "PROPIO" Then
                    If cheque.nroRepetido(boc.Cheque.nro_cheque, boc.Cheque.banco_sucursal_cuenta_id) Then
                        boc.Cheque.nro_cheque = cheque.ReturnLastNro(boc.Cheque.banco_sucursal_cuenta_id)
                    End If
                    boc.Cheque.Insert(getConn, gettrn)
                    boc.cheque_id = boc.Cheque.id
                ElseIf boc.Cheque.id > 0 And boc.Cheque.pertenece = "TERCERO" Then
                    boc.cheque_id = boc.Cheque.id
                End If
                ' Each cheque gets an EGRESO movement tied to this operation. Its libro_diario_id
                ' is filled in later by ContableOperacionBancaria, once the journal rows exist.
                boc.ChequeMovimiento = New cheque_movimiento
                With boc.ChequeMovimiento
                    .cheque_id = boc.Cheque.id
                    .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                    .movimiento_estado_id = movimiento_estado.getIdEstado("EGRESO", "EGRESO")
                    .fechahora = FechaHora
                    .banco_operacion_id = BancoOperacion.id
                    .Insert(getConn, gettrn)
                End With
                boc.banco_operacion_id = .id
                boc.Insert(getConn, gettrn)
            Next

            ' Each voucher gets an EGRESO movimiento_comprobante for its pago_cuenta under the
            ' same proceso, and is then linked to the operation.
            For Each boc In .lst_BancoOperacionComprobante
                Dim mc As New movimiento_comprobante
                With mc
                    .pago_cuenta_id = boc.pago_cuenta_id
                    .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                    .usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                    .movimiento_estado_id = movimiento_estado.getIdEstado("EGRESO", "EGRESO")
                    .fechahora = FechaHora
                    .proceso_id = BancoOperacion.proceso_id
                    .Insert(getConn, gettrn)
                End With
                boc.banco_operacion_id = .id
                boc.Insert(getConn, gettrn)
            Next

            ' Resets the list so that currencies from an earlier call are not reposted. The next
            ' read builds an empty list.
            lstMonedas = Nothing

            ' Currency id 1 is always included. First throws if lst_Moneda has no currency with
            ' that id.
            lstMonedas.Add((From m As moneda In ClsEnumerados.Instancia.lst_Moneda Where m.id = 1).First)
            ' Comparing an Integer to Nothing compares it to 0, so each account's currency is
            ' added only when its id is set.
            If .cuenta_id <> Nothing Then
                lstMonedas.Add(.Cuenta.Moneda)
            End If
            If .banco_sucursal_cuenta_origen_id <> Nothing Then
                lstMonedas.Add(.Banco_sucursal_cuenta_origen.Moneda)
            End If
            If .banco_sucursal_cuenta_destino_id <> Nothing Then
                lstMonedas.Add(.Banco_sucursal_cuenta_destino.Moneda)
            End If

            ' Posts the journal once per distinct base currency, not once per currency added. For
            ' example, if currency 1 and an account currency whose base is 1 were both added, they
            ' form one group and ContableOperacionBancaria runs once. Each pass moves both sides in
            ' its currency, so a cross-currency operation needs no currency purchase on top.
            For Each mon In lstMonedas.GroupBy(Function(m) m.v_Base_o_Moneda.id, Function(id, b) New With {id, .Group = b}).Select(Function(b) b.Group.First.v_Base_o_Moneda).ToList
                ContableOperacionBancaria(mon)
            Next
        End With
    End Sub

    ''' <summary>
    ''' When an operation crosses currencies, this finds EFECTIVO payment forms for both currencies
    ''' and records a currency purchase of BancoOperacion.importe at the quotation of
    ''' PC.MonedaCompra. resultAuthMon records whether any branch found a currency mismatch. Any
    ''' error is rethrown as a plain Exception carrying only the original message.
    ''' </summary>
    Private Sub RegistrarCompraMoneda()
        Dim resultAuthMon = False
        Dim PC As New ClsProcesosContables
        Try
            With BancoOperacion
                Select Case .tipo
                    Case "DEPOSITO"
                        ' A DEPOSITO from a ledger account counts as crossing only when the two
                        ' currencies have different bases, tested with TienenMismaBase. A form
                        ' matches a currency when its own currency or its currency's base equals
                        ' that id.
                        If .cuenta_id > 0 Then
                            If Not .Cuenta.Moneda.TienenMismaBase(.Banco_sucursal_cuenta_destino.Moneda) Then
                                resultAuthMon = True
                                Dim MonedaPago = From fp As forma_pago In ClsEnumerados.Instancia.Formas_Pago
                                                 Where fp.tipo = "EFECTIVO" And (fp.moneda_id = .Banco_sucursal_cuenta_destino.moneda_id Or fp.Moneda.moneda_base_id = .Banco_sucursal_cuenta_destino.moneda_id)

                                Dim MonedaCobro = From fp As forma_pago In ClsEnumerados.Instancia.Formas_Pago
                                                  Where fp.tipo = "EFECTIVO" And (fp.moneda_id = .Cuenta.moneda_id Or fp.Moneda.moneda_base_id = .Cuenta.moneda_id)


                                If MonedaPago.Count > 0 Then
                                    PC.MonedaCompra = MonedaPago.First
                                    If MonedaCobro.Count > 0 Then
                                        PC.MonedaPago = MonedaCobro.First
                                    Else
                                        Throw New Exception("No se encontró una forma de pago para la moneda de origen.")
                                    End If
                                Else
                                    Throw New Exception("No se encontró una forma de pago para la moneda de destino.")
                                End If
                            End If
                        ' A cheque DEPOSITO into an account not in currency 1 pays with a cash
                        ' form in currency 1. The destination-currency form goes to
                        ' PC.MonedaCompra.
                        ElseIf .lst_BancoOperacionCheque.Count > 0 And .Banco_sucursal_cuenta_destino.moneda_id <> 1 Then
                            resultAuthMon = True
                            Dim MonedaPago = From fp As forma_pago In ClsEnumerados.Instancia.Formas_Pago
                                                 Where fp.tipo = "EFECTIVO" And (fp.moneda_id = .Banco_sucursal_cuenta_destino.moneda_id Or fp.Moneda.moneda_base_id = .Banco_sucursal_cuenta_destino.moneda_id)

                            Dim MonedaCobro = From fp As forma_pago In ClsEnumerados.Instancia.Formas_Pago
                                              Where fp.tipo = "EFECTIVO" And fp.moneda_id = 1

                            If MonedaPago.Count > 0 Then
                                PC.MonedaCompra = MonedaPago.First
                                If MonedaCobro.Count > 0 Then
                                    PC.MonedaPago = MonedaCobro.First
                                Else
                                    Throw New Exception("No se encontró una forma de pago para la moneda de origen.")
                                End If
                            Else
                                Throw New Exception("No se encontró una forma de pago para la moneda de destino.")
                            End If

                        End If
                    Case "EXTRACCION"
                        ' For EXTRACCION, the raw moneda_id values are compared, not their bases.
                        ' AndAlso keeps Banco_sucursal_cuenta_origen from being read when no
                        ' origin id is set.
                        If .banco_sucursal_cuenta_origen_id > 0 AndAlso .Banco_sucursal_cuenta_origen.moneda_id <> .Cuenta.moneda_id Then
                            resultAuthMon = True
                            Dim MonedaCompra = From fp As forma_pago In ClsEnumerados.Instancia.Formas_Pago
                                                 Where fp.tipo = "EFECTIVO" And (fp.moneda_id = .Cuenta.moneda_id Or fp.Moneda.moneda_base_id = .Cuenta.moneda_id)

                            Dim MonedaPago = From fp As forma_pago In ClsEnumerados.Instancia.Formas_Pago
                                             Where fp.tipo = "EFECTIVO" And (fp.moneda_id = .Banco_sucursal_cuenta_origen.moneda_id Or fp.Moneda.moneda_base_id = .Banco_sucursal_cuenta_origen.moneda_id)

                            If MonedaCompra.Count > 0 Then
                                PC.MonedaCompra = MonedaCompra.First
                                If MonedaPago.Count > 0 Then
                                    PC.MonedaPago = MonedaPago.First
                                Else
                                    Throw New Exception("No se encontró una forma de pago para la moneda de origen.")
                                End If
                            Else
                                Throw New Exception("No se encontró una forma de pago para la moneda de destino.")
                            End If
                        End If

                    Case "TRANSFERENCIA"
                        ' For TRANSFERENCIA, the forms are matched from destination to
                        ' MonedaCompra and from origin to MonedaPago, and the raw moneda_id values
                        ' are compared.
                        If .Banco_sucursal_cuenta_origen.moneda_id <> .Banco_sucursal_cuenta_destino.moneda_id Then
                            resultAuthMon = True
                            Dim MonedaCompra = From fp As forma_pago In ClsEnumerados.Instancia.Formas_Pago
                                                 Where fp.tipo = "EFECTIVO" And (fp.moneda_id = .Banco_sucursal_cuenta_destino.moneda_id Or fp.Moneda.moneda_base_id = .Banco_sucursal_cuenta_destino.moneda_id)

                            Dim MonedaPago = From fp As forma_pago In ClsEnumerados.Instancia.Formas_Pago
                                             Where fp.tipo = "EFECTIVO" And (fp.moneda_id = .Banco_sucursal_cuenta_origen.moneda_id Or fp.Moneda.moneda_base_id = .Banco_sucursal_cuenta_origen.moneda_id)

                            If MonedaCompra.Count > 0 Then
                                PC.MonedaCompra = MonedaCompra.First
                                If MonedaPago.Count > 0 Then
                                    PC.MonedaPago = MonedaPago.First
                                Else
                                    Throw New Exception("No se encontró una forma de pago para la moneda de origen.")
                                End If
                            Else
                                Throw New Exception("No se encontró una forma de pago para la moneda de destino.")
                            End If
                        End If

                End Select

            End With
            ' The purchase is recorded only if a branch above found a mismatch. An operation in a
            ' single currency writes nothing here.
            If resultAuthMon Then
                PC.PersistirComprarMoneda(BancoOperacion.importe,
                PC.MonedaCompra.Moneda.v_cotizacion)
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds and posts one journal entry in currency M. Every amount is converted from pesos with
    ''' M.CotizarDePeso, rows are marked conciliado, and vencimiento is fecha_diferida unless that
    ''' field still holds the 1900-01-01 sentinel. For example, a TRANSFERENCIA of 1000 pesos with M
    ''' in pesos debits the destination account 1000 and credits the origin account 1000.
    ''' </summary>
    Private Sub ContableOperacionBancaria(ByVal M As moneda)
        Dim ld As New libro_diario
        Dim lst_ld As New List(Of libro_diario)
        With BancoOperacion
            ' First side: vouchers credit the acobrar account of each payment's bank account.
            ' Without vouchers, one debit goes to the destination bank account, or to cuenta_id
            ' when there is no destination.
            If .lst_BancoOperacionComprobante.Any Then
                For Each boc As banco_operacion_comprobante In .lst_BancoOperacionComprobante
                    ld = New libro_diario
                    With ld
                        .proceso_id = BancoOperacion.proceso_id
                        .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                        .cuenta_id = boc.Pago_cuenta.Banco_sucursal_cuenta.Cuenta.acobrar
                        .debe = 0
                        .haber = M.CotizarDePeso(boc.Pago_cuenta.vImporte)
                        .comprobante = boc.Pago_cuenta.nro_referencia
                        ' The entity is the invoice's entity when the payment has a factura,
                        ' otherwise the receipt client's entity, otherwise the branch's entity.
                        .entidad_id = If(boc.Pago_cuenta.Pago.factura_id > 0, boc.Pago_cuenta.Pago.Factura.entidad_id, If(boc.Pago_cuenta.Pago.recibo_id > 0,
                                                        boc.Pago_cuenta.Pago.Recibo.Cliente.entidad_id, ClsVariablesSesion.Instancia.Sucursal.entidad_id))
                        .vencimiento = IIf(BancoOperacion.fecha_diferida <> CDate("1900-01-01 00:00:00"), BancoOperacion.fecha_diferida, BancoOperacion.fechahora)
                        .moneda_id = M.id
                        .conciliado = True
                        .vPagoCuentaIdAdic = boc.pago_cuenta_id
                        lst_ld.Add(ld)
                    End With
                Next
            Else
                ld = New libro_diario
                With ld
                    .proceso_id = BancoOperacion.proceso_id
                    .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                    .cuenta_id = IIf(BancoOperacion.banco_sucursal_cuenta_destino_id > 0, BancoOperacion.Banco_sucursal_cuenta_destino.cuenta_id, BancoOperacion.cuenta_id)
                    .debe = M.CotizarDePeso(BancoOperacion.v_importePeso)
                    .haber = 0
                    .comprobante = BancoOperacion.nro_referencia
                    .entidad_id = ClsVariablesSesion.Instancia.Sucursal.entidad_id
                    .vencimiento = IIf(BancoOperacion.fecha_diferida <> CDate("1900-01-01 00:00:00"), BancoOperacion.fecha_diferida, BancoOperacion.fechahora)
                    .moneda_id = M.id
                    .conciliado = True
                    lst_ld.Add(ld)
                End With
            End If

            ' Second side: cheques credit their source account. For an own cheque that is its bank
            ' account, and for a third-party cheque it is the account of the journal row from its
            ' last income movement at the branch. If there are no cheques, vouchers debit their
            ' bank account. If there are neither, the origin account (or cuenta_id) is credited.
            If BancoOperacion.lst_BancoOperacionCheque.Count > 0 Then
                For Each boc As banco_operacion_cheque In BancoOperacion.lst_BancoOperacionCheque
                    ld = New libro_diario
                    With ld
                        .proceso_id = BancoOperacion.proceso_id
                        .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id

                        If boc.Cheque.pertenece = "PROPIO" Then
                            .cuenta_id = boc.Cheque.Banco_Sucursal_Cuenta.cuenta_id
                        ElseIf boc.Cheque.pertenece = "TERCERO" Then
                            .cuenta_id = boc.Cheque.v_UltimoMovimientoSucIngreso.LibroDiario.cuenta_id
                        End If

                        .debe = 0
                        .haber = M.CotizarDePeso(boc.Cheque.importe)
                        .comprobante = boc.Cheque.nro_cheque
                        .entidad_id = ClsVariablesSesion.Instancia.Sucursal.entidad_id
                        .vencimiento = IIf(BancoOperacion.fecha_diferida <> CDate("1900-01-01 00:00:00"), BancoOperacion.fecha_diferida, BancoOperacion.fechahora)
                        .moneda_id = M.id
                        .conciliado = True

                        lst_ld.Add(ld)
                        ' The cheque movement keeps a reference to its row so that its id can be
                        ' copied back after posting. When several currency groups are posted, the
                        ' row from the last call is the one left linked.
                        boc.ChequeMovimiento.LibroDiario = ld
                    End With
                Next
            ElseIf .lst_BancoOperacionComprobante.Any Then
                For Each boc As banco_operacion_comprobante In .lst_BancoOperacionComprobante
                    ld = New libro_diario
                    With ld
                        .proceso_id = BancoOperacion.proceso_id
                        .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                        .cuenta_id = boc.Pago_cuenta.Banco_sucursal_cuenta.cuenta_id
                        .debe = M.CotizarDePeso(boc.Pago_cuenta.vImporte)
                        .haber = 0
                        .comprobante = boc.Pago_cuenta.nro_referencia
                        .entidad_id = If(boc.Pago_cuenta.Pago.factura_id > 0, boc.Pago_cuenta.Pago.Factura.entidad_id, If(boc.Pago_cuenta.Pago.recibo_id > 0,
                                                       boc.Pago_cuenta.Pago.Recibo.Cliente.entidad_id, ClsVariablesSesion.Instancia.Sucursal.entidad_id))
                        .vencimiento = IIf(BancoOperacion.fecha_diferida <> CDate("1900-01-01 00:00:00"), BancoOperacion.fecha_diferida, BancoOperacion.fechahora)
                        .moneda_id = M.id
                        .conciliado = True
                        .vPagoCuentaIdAdic = boc.pago_cuenta_id
                        lst_ld.Add(ld)
                    End With
                Next
            Else
                ld = New libro_diario
                With ld
                    .proceso_id = BancoOperacion.proceso_id
                    .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                    .cuenta_id = IIf(BancoOperacion.banco_sucursal_cuenta_origen_id > 0, BancoOperacion.Banco_sucursal_cuenta_origen.cuenta_id, BancoOperacion.cuenta_id)
                    .debe = 0
                    .haber = M.CotizarDePeso(BancoOperacion.v_importePeso)
                    .comprobante = BancoOperacion.nro_referencia
                    .entidad_id = ClsVariablesSesion.Instancia.Sucursal.entidad_id
                    .vencimiento = IIf(BancoOperacion.fecha_diferida <> CDate("1900-01-01 00:00:00"), BancoOperacion.fecha_diferida, BancoOperacion.fechahora)
                    .moneda_id = M.id
                    .conciliado = True
                    lst_ld.Add(ld)
                End With
            End If

            ' After AsientoContable, each cheque row's id is read back into its cheque movement
            ' and saved.
            libro_diario.AsientoContable(lst_ld, getConn, gettrn)

            For Each boc As banco_operacion_cheque In BancoOperacion.lst_BancoOperacionCheque
                boc.ChequeMovimiento.libro_diario_id = boc.ChequeMovimiento.LibroDiario.id
                boc.ChequeMovimiento.Update(getConn, gettrn)
            Next

        End With
    End Sub

    ''' <summary>
    ''' Loads operations dated between desde and hasta, then loads their related records for the
    ''' same list.
    ''' </summary>
    Public Sub CargarOperacionesBancarias(ByVal desde As Date, ByVal hasta As Date)
        lstBancoOperacion = banco_operacion.FillListByFilter(getConn, desde, hasta)
        banco_operacion.CargarRelaciones(lstBancoOperacion, getConn)
    End Sub

    ''' <summary>
    ''' Finds third-party cheques held at the session's branch by number. The input must be numeric
    ''' and at least 2 characters long, so "7" returns an empty list while "12" is searched. A
    ''' cheque is kept only if its last movement is an INGRESO at this branch and it is not already
    ''' attached to BancoOperacion.
    ''' </summary>
    Public Function FillChequeEnCartera(ByVal numero As String) As List(Of cheque)
        Dim lst_cheque As List(Of cheque)
        If IsNumeric(numero) AndAlso numero.Length > 1 Then
            lst_cheque = cheque.FillListByNro(numero, 0, "TERCERO", False, ClsVariablesSesion.Instancia.Sucursal.id, 0)
            lst_cheque = lst_cheque.Where(Function(l) l.vUltimoMovimiento.Movimiento_estado.efecto = "INGRESO" And l.vUltimoMovimiento.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id).ToList
            lst_cheque = lst_cheque.Where(Function(l) Not BancoOperacion.lst_BancoOperacionCheque.Select(Function(x) x.cheque_id).Contains(l.id)).ToList
            If lst_cheque.Count > 0 Then
                Return lst_cheque
            End If
        End If

        Return New List(Of cheque)
    End Function

    ''' <summary>
    ''' Deletes the operation and everything it created. If any of its journal rows has been
    ''' reconciled at the bank, it throws before touching anything.
    ''' </summary>
    Public Sub EliminarOperacionBancaria()
        With BancoOperacion

            If .Proceso.lst_libro_diario.Exists(Function(x) x.Banco_Conciliacion.libro_diario_id > 0) Then
                Throw New Exception("No se puede realizar la acción porque la operación ya ha sido conciliada en el banco.")
            End If

            ' The log text is built before any deletes, while the billetes, cheques and
            ' descriptive values can still be read.
            Dim msg As String = "Eliminación de la operación " & .vTipo & " Nro " & .nro_referencia & " del " & .fechahora.ToShortDateString & " por " & .vMonedaSimbolo & Math.Round(.importe, 2) & ". Origen: " & .vOrigen & " - Destino: " & .vDestino & "."
            If .v_lst_Billete.Count > 0 Then
                msg &= " - Billetes: " & String.Join(",", .v_lst_Billete.Select(Function(x) x.nro_serie))
            End If
            If .lst_BancoOperacionCheque.Count > 0 Then
                msg &= " - Cheques: " & String.Join(",", .lst_BancoOperacionCheque.Select(Function(x) x.v_comprobante))
            End If
            For Each bm As billete_movimiento In .Proceso.lstBilleteMovimiento
                bm.Delete(getConn, gettrn)

                ' The cached movement list is cleared before Count is read, so the count is not
                ' the one held before this delete. A banknote is removed once it has no movements
                ' left.
                bm.Billete.lst_BilleteMovimiento = Nothing
                If bm.Billete.lst_BilleteMovimiento.Count = 0 Then
                    bm.Billete.Delete(getConn, gettrn)
                End If
            Next

            ' Each cheque loses its movement from this operation. A cheque with no remaining
            ' movements is deleted, and then the link row goes.
            For Each boc As banco_operacion_cheque In .lst_BancoOperacionCheque
                boc.ChequeMovimiento.Delete(getConn, gettrn)

                boc.ChequeMovimiento.Cheque.lstChequeMovimiento = Nothing
                If boc.ChequeMovimiento.Cheque.lstChequeMovimiento.Count = 0 Then
                    boc.ChequeMovimiento.Cheque.Delete(getConn, gettrn)
                End If

                boc.Delete(getConn, gettrn)
            Next

            For Each boc As banco_operacion_comprobante In .lst_BancoOperacionComprobante
                boc.Delete(getConn, gettrn)
            Next
            For Each mc As movimiento_comprobante In .Proceso.lstMovimientoComprobante
                mc.Delete(getConn, gettrn)
            Next

            ' Child rows go first and the operation next. Its journal rows and proceso come after
            ' that, so no record is removed while another still points to it.
            .Delete(getConn, gettrn)

            For Each ld In .Proceso.lst_libro_diario
                ld.Delete(getConn, gettrn)
            Next

            .Proceso.Delete(getConn, gettrn)

            ' The deletion is logged with the operation's id, which the in-memory object still
            ' holds after its row is deleted.
            Dim log As New log("ELIMINACION OPERACION BANCARIA", "banco_operacion", msg)
            log.setAdicional("id", .id)
            log.Insert(getConn, gettrn)
        End With
    End Sub

End Class
