' Records loans that are either requested or granted, using the connection and transaction that
' ClsMain supplies through getConn and gettrn. PersistirPrestamo saves the loan, its lines and any
' cheque movements, and RecibirPrestamo later marks a loan as received. Both rebuild lstMonedas as
' the distinct base currencies involved, always seeded with currency id 1, and then run one
' journal pass per currency. The id 1 pass covers every line and converts foreign amounts to the
' local value, while other passes cover only lines of their own base. Cheque movements get their
' state in PersistirChequeMovimiento but are written only after the journal entries exist, so each
' can carry its libro_diario_id. Option Compare Text makes the = tests on tipo below
' case-insensitive.
Option Compare Text

Imports modEntities

Public Class ClsPrestamos
    Inherits ClsMain

    Private _Prestamo As prestamo
    Private _PrestamoLinea As prestamo_linea
    Private _FormaPago As forma_pago
    Private _Cheque As cheque
    Private _lstPrestamos As List(Of prestamo)
    Private _lstMonedas As List(Of moneda)
    ''' <summary>
    ''' Holds the third-party copies of own cheques made in PersistirPrestamo;
    ''' ContableDerechoCobroPrestamo looks them up by line id so they share the original's journal
    ''' entry. It is reset only in PersistirPrestamo, and RecibirPrestamo leaves it as it is.
    ''' </summary>
    Private lstLin As New List(Of prestamo_linea)

    ''' <summary>
    ''' Like the properties below, the getter creates an empty object when the field is Nothing, so
    ''' reads never return Nothing; assigning Nothing only postpones creation to the next read.
    ''' </summary>
    Property Prestamo() As prestamo
        Get
            If _Prestamo Is Nothing Then _Prestamo = New prestamo
            Return _Prestamo
        End Get
        Set(ByVal value As prestamo)
            _Prestamo = value
        End Set
    End Property
    Property PrestamoLinea() As prestamo_linea
        Get
            If _PrestamoLinea Is Nothing Then _PrestamoLinea = New prestamo_linea
            Return _PrestamoLinea
        End Get
        Set(ByVal value As prestamo_linea)
            _PrestamoLinea = value
        End Set
    End Property
    Property FormaPago() As forma_pago
        Get
            If _FormaPago Is Nothing Then _FormaPago = New forma_pago
            Return _FormaPago
        End Get
        Set(ByVal value As forma_pago)
            _FormaPago = value
        End Set
    End Property
    Property Cheque() As cheque
        Get
            If _Cheque Is Nothing Then _Cheque = New cheque
            Return _Cheque
        End Get
        Set(ByVal value As cheque)
            _Cheque = value
        End Set
    End Property
    Property lstMonedas() As List(Of moneda)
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
    Property lstPrestamos() As List(Of prestamo)
        Get
            If IsNothing(_lstPrestamos) Then _lstPrestamos = New List(Of prestamo)
            Return _lstPrestamos
        End Get
        Set(ByVal value As List(Of prestamo))
            _lstPrestamos = value
        End Set
    End Property

    ''' <summary>
    ''' Replaces lstPrestamos outright with the loans matching the date range and tipo; earlier
    ''' results are not merged.
    ''' </summary>
    Public Sub CargarPrestamos(ByVal desde As Date, ByVal hasta As Date, ByVal tipo As String)
        lstPrestamos = prestamo.FillListByFilter(Me.getConn, desde, hasta, tipo)
    End Sub

    Public Sub PersistirPrestamo()
        lstMonedas.Clear()
        ' Currency id 1 is always present, so the local pass runs even when every line is in a
        ' foreign currency.
        lstMonedas.Add(ClsEnumerados.Instancia.lst_Moneda.Find(Function(x) x.id = 1))
        With Prestamo
            ' The process is inserted before the loan because the loan stores its id.
            .Proceso = New proceso("PRESTAMO", .nro_prestamo, .fecha, "")
            .proceso_id = .Proceso.Insert(Me.getConn, Me.gettrn)

            ' ContableDeudaPrestamo stamps its entries with proceso_recibido_id, so a requested
            ' loan needs it set at creation rather than waiting for RecibirPrestamo.
            If .tipo = "SOLICITADO" Then .proceso_recibido_id = .proceso_id

            ' The loan is inserted before its lines, since each line takes .id right after this
            ' call.
            .Insert(Me.getConn, Me.gettrn)

            lstLin = New List(Of prestamo_linea)
            For Each l In .lst_PrestamoLinea
                l.prestamo_id = .id
                l.Insert(Me.getConn, Me.gettrn)

                ' ToUpper is needed here because String.Contains is not affected by Option Compare
                ' Text.
                If l.Forma_pago.tipo.ToUpper.Contains("CHEQUE") Then
                    PersistirChequeMovimiento(l)
                End If

                ' For an internal granted loan paid with an own cheque, the same cheque is also
                ' recorded as a third-party cheque, carried by a copy of the line that is never
                ' inserted as a line.
                If .tipo = "OTORGADO" And .v_Interno And l.Forma_pago.tipo = "CHEQUE PROPIO" Then
                    'CARGO CHEQUE COMO DE TERCEROS
                    Dim ll As prestamo_linea = l.Clone
                    ' The copy exists only to carry the cheque, so it adds no amount.
                    ll.importe = 0
                    ll.v_ChequeMovimiento = Nothing
                    ll.v_ChequeMovimiento.Cheque = l.v_ChequeMovimiento.Cheque.Clone
                    With ll.v_ChequeMovimiento.Cheque
                        ' Id 0 makes PersistirChequeMovimiento insert a new cheque row instead of
                        ' reusing the original one.
                        .id = 0
                        .pertenece = "TERCERO"
                        ' Only the bank name is kept as text for the third-party cheque, and it is
                        ' read before the company account id is cleared.
                        .banco = .Banco_Sucursal_Cuenta.Banco_sucursal.Banco.nombre
                        .banco_sucursal_cuenta_id = 0
                        .titular_cuenta = ClsVariablesSesion.Instancia.Sucursal.v_EmpresaNombre
                        ' The default recibir False on an internal granted loan gives this
                        ' movement the TRASLADO/NEUTRO state.
                        PersistirChequeMovimiento(ll)
                    End With
                    lstLin.Add(ll)
                End If

                ' Each line adds its currency's base currency, or the currency itself when it has
                ' no base, so lines in related currencies share one pass.
                lstMonedas.Add(IIf(l.Forma_pago.Moneda.moneda_base_id > 0, CType(l.Forma_pago.Moneda.Moneda_Base, moneda), CType(l.Forma_pago.Moneda, moneda)))
            Next
        End With
        ' CARGA CONTABLE
        lstMonedas = lstMonedas.GroupBy(Function(mon) mon.id, Function(id, b) New With {id, .Group = b}).Select(Function(b) b.Group.First).ToList
        For Each M As moneda In lstMonedas
            PrestamoContable(M)
        Next
    End Sub
    ''' <summary>
    ''' Sets a cheque movement's state, branch and links, choosing the state from tipo, v_Interno
    ''' and recibir: granted internal gives INGRESO when receiving and TRASLADO/NEUTRO when issuing,
    ''' granted external gives EGRESO and records the loan's entity, and any other tipo gives
    ''' INGRESO. The movement itself is not written here; the accounting passes write it once its
    ''' journal id is known.
    ''' </summary>
    Private Sub PersistirChequeMovimiento(ByRef l As prestamo_linea, Optional ByVal recibir As Boolean = False)
        Dim cm As cheque_movimiento = l.v_ChequeMovimiento
        With cm
            ' A cheque with id 0 is new and is inserted first, so the movement can point at it.
            If .Cheque.id = 0 Then .cheque_id = .Cheque.Insert(Me.getConn, Me.gettrn)
            .cheque_id = .Cheque.id
            If Prestamo.tipo = "OTORGADO" Then
                If Prestamo.v_Interno Then
                    If recibir Then
                        'DEMO x RECIBIR
                        .movimiento_estado_id = movimiento_estado.getIdEstado("INGRESO", "INGRESO")
                        .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                    Else
                        'EMISION
                        .movimiento_estado_id = movimiento_estado.getIdEstado("TRASLADO", "NEUTRO")
                        .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                    End If

                Else
                    .movimiento_estado_id = movimiento_estado.getIdEstado("EGRESO", "EGRESO")
                    .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                    .entidad_id = Prestamo.entidad_id
                End If

            Else
                .movimiento_estado_id = movimiento_estado.getIdEstado("INGRESO", "INGRESO")
                .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
            End If
            ' The timestamp comes from FechaHora in the base class, not from the loan's date.
            .fechahora = FechaHora
            .prestamo_linea_id = l.id
            .prestamo_id = l.prestamo_id
            ' The movement is added to the cheque's own list, even when the same object was
            ' already added earlier.
            .Cheque.lstChequeMovimiento.Add(l.v_ChequeMovimiento)
        End With
    End Sub
    ''' <summary>
    ''' Only SOLICITADO takes the debt side; every other tipo, OTORGADO included, takes the
    ''' receivable side.
    ''' </summary>
    Private Sub PrestamoContable(ByVal M As moneda)
        If Prestamo.tipo = "SOLICITADO" Then
            ContableDeudaPrestamo(M)
        Else
            ContableDerechoCobroPrestamo(M)
        End If
    End Sub
    ''' <summary>
    ''' Debits each payment line's account and credits the loan debt account, split into
    ''' installments, plus the interest owed and its expense counterpart. It then saves the whole
    ''' list as one entry and writes cheque movements with the resulting journal ids.
    ''' </summary>
    Sub ContableDeudaPrestamo(ByVal M As moneda)

        '                                             DEBE            |         HABER
        '---------------------------------------------------------------------------------------
        ' A) SI NO HAY INTERES:
        ' -TIPOS DE PAGOS  DEL PRESTAMO SUBCUENTAS   | -MONEDA PRES.RE  | -MONEDA PRES.RE
        ' -MONEDA PRES.RE                            |                  | -MONEDA EXTRANJERA
        '---------------------------------------------------------------------------------------
        ' B) SI HAY INTERES:
        ' -TIPOS DE PAGOS  DEL PRESTAMO SUBCUENTAS   | -MONEDA PRES.RE  | -MONEDA PRES.RE
        ' -MONEDA PRES.RE                            |                  | -MONEDA EXTRANJERA
        '---------------------------------------------------------------------------------------
        ' C) SI HAY INTERES:
        ' -CARGO  => INTERESES PRESTAMO (SOLICITADO) |                  | -MONEDA PRES.RE
        ' -CARGO  => INTERESES PRESTAMO (SOLICITADO) | -MONEDA PRES.RE  |

        ' - SE CARGA EN EL DEBE AL COMIENZO DEL PRESTAMO EL TOTAL DEL MONTO PRESTADO AL PRINCIPIO (O EN LA SOLICITUD DEL PRESTAMO)
        ' - HABER X PRIMERAS CUOTAS
        ' - HABER X INTERES DE LA PRIMERA CUOTA

        Dim asiento As New libro_diario
        Dim lista As New List(Of libro_diario)
        Dim tot As Decimal = 0
        ' The local pass (M.id = 1) takes every line; any other pass takes only lines whose
        ' currency shares M's base.
        For Each l In Prestamo.lst_PrestamoLinea.FindAll(Function(pl) M.id = 1 OrElse pl.Forma_pago.Moneda.TienenMismaBase(M))
            'MONEDA LOCAL
            '---CARGO AL DEBE                                      
            If l.Forma_pago.Moneda.TienenMismaBase(M) Then
                asiento = New libro_diario(l.Forma_pago.cuenta_id, l.importe, 0, Prestamo.v_conciliado, FechaHoy, Prestamo.proceso_recibido_id, Prestamo.entidad_id, M.id, True)
            Else
                asiento = New libro_diario(l.Forma_pago.cuenta_id, l.v_ImportePeso, 0, Prestamo.v_conciliado, FechaHoy, Prestamo.proceso_recibido_id, Prestamo.entidad_id, M.id, True)
            End If
            ' NECESARIO PARA EL RELACIONAR LUEGO EL CHEQUE CON EL ASIENTO
            If l.Forma_pago.tipo.ToUpper.Contains("CHEQUE") Then
                ' The entry object is linked to the movement so that its id can be read after
                ' AsientoContable saves the list.
                asiento.vencimiento = l.v_ChequeMovimiento.Cheque.vencimiento
                l.v_ChequeMovimiento.LibroDiario = asiento
            End If
            lista.Add(asiento)

        Next
        'CUENTAS DE DEUDA POR PRESTAMOS
        For Each M1 As moneda In lstMonedas.FindAll(Function(mo) M.id = 1 OrElse mo.TienenMismaBase(M))
            ' Takes the first account under parent 21100000 whose currency shares M1's base; First
            ' throws if there is none.
            Dim icc As Integer = (From cc In ClsEnumerados.Instancia.Cuentas Where cc.madre_id = 21100000 And cc.Moneda.TienenMismaBase(M1)).First.id
            ' ABONO AL HABER POR TOTAL PRESTAMO
            If M.TienenMismaBase(M1) Then
                tot = Prestamo.v_Total(M1)
            Else
                tot = Prestamo.v_TotalPeso(M1)
            End If
            Dim e As entidad = New entidad
            ' When RecibirPrestamo processes a granted loan, the credit goes to the branch's
            ' entity instead of the loan's entity.
            If Prestamo.tipo = "SOLICITADO" Then
                e = Prestamo.Entidad
            Else
                e = Prestamo.Sucursal.Entidad
            End If
            asiento = New libro_diario(icc, 0, tot, Prestamo.v_conciliado, Prestamo.vencimiento, Prestamo.proceso_recibido_id, e.id, M.id, True)
            ' With several installments, one object is changed and cloned per installment. For
            ' example, 3 installments due on the 10th of a month give entries due that month and
            ' the next two, the first using v_PrimerCuota.
            If Prestamo.cuotas > 1 Then
                For C As Integer = 1 To Prestamo.cuotas
                    If C = 1 Then
                        ' EN LA PRIMERA COUTA SE AGREGA COMO BASE PARA LUEGO CALCULAR LOS DECIMALES
                        ' EL REDONDEO DEL TOTAL DEL PRESTAMO
                        asiento.haber = IIf(M.TienenMismaBase(M1), Prestamo.v_PrimerCuota(M1), Prestamo.v_PrimerCuotaPeso(M1))
                    Else
                        asiento.haber = IIf(M.TienenMismaBase(M1), Prestamo.v_ImporteCuota(M1), Prestamo.v_ImporteCuotaPeso(M1))
                    End If
                    asiento.cuota = C
                    asiento.cuotas = Prestamo.cuotas
                    asiento.vencimiento = Prestamo.vencimiento.AddMonths(C - 1)
                    lista.Add(asiento.Clone)
                Next
            Else
                ' With one installment, the single entry carries the whole total.
                lista.Add((asiento))
            End If
            ' *******************************************
            If Prestamo.interes > 0 Then
                ' The interest account comes from a stored parameter, so a missing or non-numeric
                ' value fails in CInt.
                icc = CInt(parametro.GetValor("CUENTA INTERESES A PAGAR"))
                If M.TienenMismaBase(M1) Then
                    tot = Prestamo.v_Interes(M1)
                Else
                    tot = Prestamo.v_InteresPeso(M1)
                End If
                asiento = New libro_diario(icc, 0, tot, Prestamo.v_conciliado, Prestamo.vencimiento, Prestamo.proceso_recibido_id, e.id, M.id, True)
                If Prestamo.cuotas > 1 Then
                    For C As Integer = 1 To Prestamo.cuotas
                        If C = 1 Then
                            asiento.haber = IIf(M.TienenMismaBase(M1), Prestamo.v_PrimerInteres(M1), Prestamo.v_PrimerInteresPeso(M1))
                        Else
                            asiento.haber = IIf(M.TienenMismaBase(M1), Prestamo.v_InteresCuota(M1), Prestamo.v_InteresCuotaPeso(M1))
                        End If
                        asiento.cuota = C
                        asiento.cuotas = Prestamo.cuotas
                        asiento.vencimiento = Prestamo.vencimiento.AddMonths(C - 1)
                        lista.Add(asiento.Clone)
                    Next
                Else
                    lista.Add((asiento))
                End If
                ' The interest's counterpart: what the loan costs.
                lista.Add(New libro_diario(CInt(parametro.GetValor("CUENTA INTERESES PERDIDOS")), tot, 0, Prestamo.v_conciliado, Prestamo.vencimiento, Prestamo.proceso_recibido_id, e.id, M.id, True))
            End If
        Next
        ' The ids of the entries linked above are read right after this call.
        libro_diario.AsientoContable(lista, Me.getConn, Me.gettrn)

        For Each l In Prestamo.lst_PrestamoLinea.FindAll(Function(lin) lin.Forma_pago.tipo.ToUpper.Contains("CHEQUE"))
            With l.v_ChequeMovimiento
                .libro_diario_id = .LibroDiario.id
                ' Each currency pass links the movement again; it is inserted once.
                .InsertUpdate(Me.getConn, Me.gettrn)
            End With
        Next
    End Sub
    ''' <summary>
    ''' Mirrors the debt posting for granted loans: it debits the client current-account group in
    ''' installments, plus interest receivable with its income counterpart, and credits each payment
    ''' line's account. Entries use proceso_id, not the received process.
    ''' </summary>
    Private Sub ContableDerechoCobroPrestamo(ByVal M As moneda)
        '                                             DEBE            |         HABER
        '---------------------------------------------------------------------------------------
        '---------------------------------------------------------------------------------------
        ' C) SI HAY INTERES:
        ' -CARGO  => INTERESES PRESTAMO (OTORGADO)   | -MONEDA PRES.RE  |
        ' -CARGO  => INTERESES PRESTAMO (OTORGADO)   |                  | -MONEDA PRES.RE
        Dim asiento As New libro_diario
        Dim lista As New List(Of libro_diario)
        Dim tot As Decimal = 0
        For Each M1 As moneda In lstMonedas.FindAll(Function(mo) M.id = 1 OrElse mo.TienenMismaBase(M))
            ' The current-account payment form must be one applicable to clients in M1's base;
            ' without it the exception aborts the whole save, since nothing here catches it.
            Dim forma_pago = ClsEnumerados.Instancia.Formas_Pago.Find(Function(x) x.tipo = "CTA CTE" And x.aplicable.Contains("CLIENTE") And x.Moneda.TienenMismaBase(M1))
            If forma_pago Is Nothing Then Throw New Exception("No se encontró la cuenta para Cuenta Corriente en " + M1.nombre)
            ' The account is the first one under the payment form account's parent in M's base,
            ' which is the pass currency and not M1.
            Dim icc As Integer = (From c In ClsEnumerados.Instancia.Cuentas Where c.madre_id = forma_pago.Cuenta.madre_id And c.Moneda.TienenMismaBase(M)).First.id ' ICC = Item Cuenta Contable

            ' CARGO AL DEBE DEL DOCUMENTO
            If M.TienenMismaBase(M1) Then
                tot = Prestamo.v_Total(M1)
            Else
                tot = Prestamo.v_TotalPeso(M1)
            End If
            asiento = New libro_diario(icc, tot, 0, Prestamo.v_conciliado, Prestamo.vencimiento, Prestamo.proceso_id, Prestamo.entidad_id, M.id, True)
            If Prestamo.cuotas > 1 Then
                For C As Integer = 1 To Prestamo.cuotas
                    If C = 1 Then
                        asiento.debe = IIf(M.TienenMismaBase(M1), Prestamo.v_PrimerCuota(M1), Prestamo.v_PrimerCuotaPeso(M1))
                    Else
                        asiento.debe = IIf(M.TienenMismaBase(M1), Prestamo.v_ImporteCuota(M1), Prestamo.v_ImporteCuotaPeso(M1))
                    End If
                    asiento.cuota = C
                    asiento.cuotas = Prestamo.cuotas
                    asiento.vencimiento = Prestamo.vencimiento.AddMonths(C - 1)
                    lista.Add(asiento.Clone)
                Next
            Else
                lista.Add((asiento))
            End If
            ' *******************************************

            If Prestamo.interes > 0 Then
                icc = CInt(parametro.GetValor("CUENTA INTERESES A COBRAR"))
                If M.TienenMismaBase(M1) Then
                    tot = Prestamo.v_Interes(M1)
                Else
                    tot = Prestamo.v_InteresPeso(M1)
                End If
                asiento = New libro_diario(icc, tot, 0, Prestamo.v_conciliado, Prestamo.vencimiento, Prestamo.proceso_id, Prestamo.entidad_id, M.id, True)
                If Prestamo.cuotas > 1 Then
                    For C As Integer = 1 To Prestamo.cuotas
                        If C = 1 Then
                            asiento.debe = IIf(M.TienenMismaBase(M1), Prestamo.v_PrimerInteres(M1), Prestamo.v_PrimerInteresPeso(M1))
                        Else
                            asiento.debe = IIf(M.TienenMismaBase(M1), Prestamo.v_InteresCuota(M1), Prestamo.v_InteresCuotaPeso(M1))
                        End If
                        asiento.cuota = C
                        asiento.cuotas = Prestamo.cuotas
                        asiento.vencimiento = Prestamo.vencimiento.AddMonths(C - 1)
                        lista.Add(asiento.Clone)
                    Next
                Else
                    lista.Add((asiento))
                End If
                ' The interest's counterpart: what the loan earns.
                lista.Add(New libro_diario(CInt(parametro.GetValor("CUENTA INTERESES GANADOS")), 0, tot, Prestamo.v_conciliado, Prestamo.vencimiento, Prestamo.proceso_id, Prestamo.entidad_id, M.id, True))
            End If
        Next
        ' Payment lines are credited here, with the same currency filter and local conversion as
        ' the debt side.
        For Each l As prestamo_linea In Prestamo.lst_PrestamoLinea.FindAll(Function(pl) M.id = 1 OrElse pl.Forma_pago.Moneda.TienenMismaBase(M))
            If l.Forma_pago.Moneda.TienenMismaBase(M) Then
                asiento = New libro_diario(l.Forma_pago.cuenta_id, 0, l.importe, Prestamo.v_conciliado, FechaHoy, Prestamo.proceso_id, Prestamo.entidad_id, M.id, True)
            Else
                asiento = New libro_diario(l.Forma_pago.cuenta_id, 0, l.v_ImportePeso, Prestamo.v_conciliado, FechaHoy, Prestamo.proceso_id, Prestamo.entidad_id, M.id, True)
            End If
            If l.Forma_pago.tipo.ToUpper.Contains("CHEQUE") Then
                asiento.vencimiento = l.v_ChequeMovimiento.Cheque.vencimiento
                l.v_ChequeMovimiento.LibroDiario = asiento
            End If
            lista.Add(asiento)
        Next

        libro_diario.AsientoContable(lista, Me.getConn, Me.gettrn)

        For Each l In Prestamo.lst_PrestamoLinea.FindAll(Function(lin) lin.Forma_pago.tipo.ToUpper.Contains("CHEQUE"))
            With l.v_ChequeMovimiento
                .libro_diario_id = .LibroDiario.id
                ' Each currency pass links the movement again; it is inserted once.
                .InsertUpdate(Me.getConn, Me.gettrn)
                ' The third-party copy from PersistirPrestamo is matched by line id and given the
                ' same journal entry.
                Dim lt = lstLin.Find(Function(x) x.id = l.id)
                If lt IsNot Nothing Then
                    lt.v_ChequeMovimiento.libro_diario_id = .libro_diario_id
                    lt.v_ChequeMovimiento.InsertUpdate(Me.getConn, Me.gettrn)
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Creates the received process, stores its id on the loan, and moves any cheques into INGRESO
    ''' when the loan is internal and granted. It then posts the debt side for every currency
    ''' whatever the tipo, with entries stamped with the new proceso_recibido_id.
    ''' </summary>
    Public Sub RecibirPrestamo()

        lstMonedas.Clear()
        lstMonedas.Add(ClsEnumerados.Instancia.lst_Moneda.Find(Function(x) x.id = 1))
        With Prestamo
            .ProcesoRecibido = New proceso("PRESTAMO", .nro_prestamo, .fecha, "")
            .proceso_recibido_id = .ProcesoRecibido.Insert(Me.getConn, Me.gettrn)
            ' The update stores proceso_recibido_id, which the accounting pass below stamps on
            ' every entry.
            .Update(Me.getConn, Me.gettrn)
            For Each l In .lst_PrestamoLinea
                If l.Forma_pago.tipo.ToUpper.Contains("CHEQUE") Then
                    ' Passing True selects the receiving state for internal granted loans; other
                    ' loans get the same state as at creation.
                    PersistirChequeMovimiento(l, True)
                End If
                lstMonedas.Add(IIf(l.Forma_pago.Moneda.moneda_base_id > 0, CType(l.Forma_pago.Moneda.Moneda_Base, moneda), CType(l.Forma_pago.Moneda, moneda)))
            Next
        End With

        lstMonedas = lstMonedas.GroupBy(Function(mon) mon.id, Function(id, b) New With {id, .Group = b}).Select(Function(b) b.Group.First).ToList
        ' The debt side is posted even for granted loans; the entity then falls back to the
        ' branch's entity.
        For Each M In lstMonedas
            ContableDeudaPrestamo(M)
        Next
        'armas los apuntes contables igual al persistente pero con el proceso de recibido
    End Sub


End Class
