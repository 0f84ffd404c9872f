' Searches, saves and annuls cheques and works out a client's cheque balance. The lazily created
' Proveedor, Cliente and BancoSucursalCuenta properties act as search filters, and only their ids
' go to cheque.FillListByFiltros. Each search result replaces lst_Cheques, drops any cheque whose
' id is in lstBlkCheque, and then loads its related data. PreservarCheque updates an existing
' cheque or inserts a new one. An insert builds a manual accounting entry and links the cheque's
' movements to it. Every write uses getConn and gettrn, so the caller must hold an open
' transaction.
Option Compare Text
Imports MySql.Data.MySqlClient
Imports modEntities
Public Class ClsCheque
    Inherits ClsMain

    Private _Cheque As cheque
    Private _Cliente As cliente
    Private _Proveedor As proveedor
    Private _BancoSucursalCuenta As banco_sucursal_cuenta
    Private _fconf As formulario_configuracion

    Private _lst_Cheque As List(Of cheque)
    Private _lst_ChequeNoConciliado As List(Of cheque)
    Private _lst_ChequeAConciliar As List(Of cheque)

    'Lista de Bloqueados
    Private _lstBlkCheque As List(Of cheque)

    ''' <summary>
    ''' Created on first read. BuscarCheques attaches it to results only when its id is greater than
    ''' zero.
    ''' </summary>
    Public Property fconf() As formulario_configuracion
        Get
            If _fconf Is Nothing Then
                _fconf = New formulario_configuracion
            End If
            Return _fconf
        End Get
        Set(ByVal value As formulario_configuracion)
            _fconf = value
        End Set
    End Property

    ''' <summary>
    ''' Like the other entity and list properties, the getter creates an empty instance on first
    ''' read, so callers and filters never see Nothing.
    ''' </summary>
    Public Property Cheque() As cheque
        Get
            If IsNothing(_Cheque) Then
                _Cheque = New cheque
            End If
            Return _Cheque
        End Get
        Set(value As cheque)
            _Cheque = value
        End Set
    End Property

    Public Property Cliente() As cliente
        Get
            If IsNothing(_Cliente) Then
                _Cliente = New cliente
            End If
            Return _Cliente
        End Get
        Set(value As cliente)
            _Cliente = value
        End Set
    End Property

    Public Property Proveedor() As proveedor
        Get
            If IsNothing(_Proveedor) Then
                _Proveedor = New proveedor
            End If
            Return _Proveedor
        End Get
        Set(value As proveedor)
            _Proveedor = value
        End Set
    End Property

    Public Property BancoSucursalCuenta() As banco_sucursal_cuenta
        Get
            If IsNothing(_BancoSucursalCuenta) Then
                _BancoSucursalCuenta = New banco_sucursal_cuenta
            End If
            Return _BancoSucursalCuenta
        End Get
        Set(value As banco_sucursal_cuenta)
            _BancoSucursalCuenta = value
        End Set
    End Property

    Public Property lst_Cheques() As List(Of cheque)
        Get
            If IsNothing(_lst_Cheque) Then
                _lst_Cheque = New List(Of cheque)
            End If
            Return _lst_Cheque
        End Get
        Set(value As List(Of cheque))
            _lst_Cheque = value
        End Set
    End Property

    Public Property lst_ChequeNoConciliado() As List(Of cheque)
        Get
            If IsNothing(_lst_ChequeNoConciliado) Then
                _lst_ChequeNoConciliado = New List(Of cheque)
            End If
            Return _lst_ChequeNoConciliado
        End Get
        Set(value As List(Of cheque))
            _lst_ChequeNoConciliado = value
        End Set
    End Property

    Public Property lst_ChequeAConciliar() As List(Of cheque)
        Get
            If IsNothing(_lst_ChequeAConciliar) Then
                _lst_ChequeAConciliar = New List(Of cheque)
            End If
            Return _lst_ChequeAConciliar
        End Get
        Set(value As List(Of cheque))
            _lst_ChequeAConciliar = value
        End Set
    End Property


    ''' <summary>
    ''' Cheques listed here are removed by id from every BuscarCheques and FindCheque result.
    ''' </summary>
    Public Property lstBlkCheque() As List(Of cheque)
        Get
            If IsNothing(_lstBlkCheque) Then
                _lstBlkCheque = New List(Of cheque)
            End If
            Return _lstBlkCheque
        End Get
        Set(value As List(Of cheque))
            _lstBlkCheque = value
        End Set
    End Property

    Public Sub BuscarCheques(ByVal pertenece As String, Optional ByVal texto As String = "", Optional ByVal desde As Date = Nothing, Optional ByVal hasta As Date = Nothing, Optional ByVal filtrarFechaPorCobro As Boolean = False, Optional ByVal Rechazados As Boolean? = False, Optional ByVal chequeCompAnulados As Boolean = False, Optional ByVal enCartera As Boolean? = Nothing, Optional ByVal concBanco As Boolean? = Nothing)


        'Control de Caja (Alcance para CajaOperacion)
        Dim caja_id As Integer = 0
        ' caja_id stays 0 except when enCartera is exactly True, the box uses cash control and the
        ' session's box operation is open. If enCartera is Nothing, the outer test passes but the
        ' inner IsNot test fails. If it is False, the outer test fails.
        If enCartera Is Nothing OrElse enCartera = True Then
            If caja.UsaControlDeCaja AndAlso enCartera IsNot Nothing Then
                caja_id = 0
                'Si esta abierta la caja obtengo el caja_id
                If Not ClsVariablesSesion.Instancia.CajaOperacion.vCerrada Then
                    caja_id = ClsVariablesSesion.Instancia.CajaOperacion.caja_id
                End If

            End If
        End If

        ' The result replaces whatever lst_Cheques held before.
        lst_Cheques = modEntities.cheque.FillListByFiltros(desde, hasta, filtrarFechaPorCobro, pertenece, Proveedor.id, Cliente.id, Rechazados, 0, BancoSucursalCuenta.id, texto, enCartera, concBanco, caja_id, False)

        ' Each result is compared against the whole blocked list, so cost grows with both list
        ' sizes.
        lst_Cheques = lst_Cheques.FindAll(Function(x) Not lstBlkCheque.Exists(Function(y) y.id = x.id)).ToList
        If fconf.id > 0 Then
            ' Every cheque shares the same formulario_configuracion instance, not a copy.
            For Each ch In lst_Cheques
                ch.form_config = fconf
            Next
        End If
        ' Relations are loaded after filtering, so blocked cheques are never loaded.
        modEntities.cheque.CargarRelaciones(lst_Cheques, getConn)
    End Sub

    Public Sub FindCheque(ByVal desde As Date, ByVal hasta As Date, ByVal texto As String, ByVal buscarPorVencimiento As Boolean, Optional ByVal Rechazados As Boolean? = False, Optional ByVal chequeCompAnulados As Boolean = False)
        ' Unlike BuscarCheques, no owner type, cartera, bank reconciliation or box filter is
        ' applied, and caja_id is 0.
        lst_Cheques = modEntities.cheque.FillListByFiltros(desde, hasta, buscarPorVencimiento, String.Empty, Proveedor.id, Cliente.id, Rechazados, 0, BancoSucursalCuenta.id, texto, Nothing, Nothing, 0, False).Where(Function(c) Not lstBlkCheque.Exists(Function(x) x.id = c.id)).ToList
        modEntities.cheque.CargarRelaciones(lst_Cheques, getConn)
        ' This must follow CargarRelaciones, because the filter reads each cheque's last branch
        ' movement state.
        If chequeCompAnulados Then
            lst_Cheques = lst_Cheques.FindAll(Function(x) x.v_UltimoMovimientoSuc.Movimiento_estado.nombre.ToUpper = "CHEQUE COMPROBANTE ANULADO")
        End If


    End Sub

    Public Sub PreservarCheque()
        ' Under Option Compare Text this comparison ignores case, so "u" also selects the update
        ' path. Any other value inserts.
        If Cheque.EstadoFila = "U" Then
            Cheque.Update(getConn, gettrn)
            ' Each linked journal line gets the cheque's new number and due date, so the
            ' accounting stays in step with the edited cheque.
            For Each chqMov In Cheque.lstChequeMovimiento
                Dim [lib] As libro_diario = chqMov.LibroDiario
                [lib].comprobante = Cheque.nro_cheque
                [lib].vencimiento = Cheque.vencimiento
                [lib].Update(getConn, gettrn)
                [lib] = Nothing
            Next
        Else
            ' The insert runs first, so Cheque.id is available to the movements created below.
            Cheque.Insert(getConn, gettrn)
            'ESTO ES POR EL CASO 712
            Dim [lib] As libro_diario = ChequeTerceroManualContable(Cheque.e_cheq)
            'EL REGISTRADO MANUAL SOLO PASA AL ESTADO "INGRESO", ENTONCES  QUIERE DECIR QUE DEBE ESTAR EN CARTERA PERO EN UNA CAJA
            If Cheque.lstChequeMovimiento.Count = 0 Then
                ' With no movements supplied, one INGRESO movement is created at the session's
                ' branch and tied to the debit journal line.
                Dim cheqMov As New cheque_movimiento
                cheqMov.cheque_id = Cheque.id
                cheqMov.fechahora = FechaHora
                cheqMov.movimiento_estado_id = movimiento_estado.getIdEstado("INGRESO", "INGRESO")
                cheqMov.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                cheqMov.libro_diario_id = [lib].id
                cheqMov.Insert(getConn, gettrn)
            Else
                ' Supplied movements are given the new cheque id and the journal line id before
                ' being inserted.
                For Each chqMov In Cheque.lstChequeMovimiento
                    chqMov.cheque_id = Cheque.id
                    chqMov.libro_diario_id = [lib].id
                    chqMov.Insert(getConn, gettrn)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a balanced two-line entry. For an importe of 1000, it debits 1000 to the payment
    ''' form's account and credits 1000 to the "INICIO SISTEMA" account. Both lines carry the
    ''' cheque's due date and number.
    ''' </summary>
    Private Function ChequeTerceroManualContable(EsECheq As Boolean) As libro_diario
        Dim resultTotal As New List(Of libro_diario)
        ' Picks the third-party cheque or e-cheq payment form with moneda_id 1. Because this is
        ' And, not AndAlso, both conditions are always evaluated.
        Dim formaPCH As forma_pago = ClsEnumerados.Instancia.Formas_Pago.Find(Function(x) (If(Not EsECheq, x.tipo = "CHEQUE TERCERO", x.tipo = "E-CHEQ CHEQUE TERCERO")) And x.moneda_id = 1)
        If formaPCH Is Nothing Then Throw New Exception(String.Format("No está configurada la Forma de Pago tipo {0}", If(Not EsECheq, "CHEQUE TERCERO", "E-CHEQ CHEQUE TERCERO")))
        Dim cuentaForma = formaPCH.cuenta_id
        ' When several accounts share this description, the last one in the list is used.
        Dim cuentaInicio = ClsEnumerados.Instancia.Cuentas.FindLast(Function(x) x.descripcion = "INICIO SISTEMA").id

        ' The proceso is inserted first so that both journal lines can reference its id.
        Dim proc As New proceso("REGISTRACION MANUAL CHEQUE TERCERO", Cheque.nro_cheque, FechaHoy, "")
        proc.Insert(getConn, gettrn)
        Dim lddebe As libro_diario = New libro_diario(cuentaForma, Cheque.importe, 0, True, Cheque.vencimiento, proc.id, ClsVariablesSesion.Instancia.Sucursal.entidad_id, 1, True, Cheque.nro_cheque, 0, 0)
        resultTotal.Add(lddebe)
        ' The credit line copies the debit line, then swaps in the other account and moves the
        ' amount from debe to haber.
        Dim ldhaber As libro_diario = lddebe.Clone
        ldhaber.cuenta_id = cuentaInicio
        ldhaber.debe = 0
        ldhaber.haber = Cheque.importe
        resultTotal.Add(ldhaber.Clone)
        ' Posts through the session's connection and transaction, which are not the inherited
        ' getConn and gettrn used elsewhere.
        libro_diario.AsientoContable(resultTotal, ClsVariablesSesion.Instancia.getConn, ClsVariablesSesion.Instancia.getTrn)
        ' The debit line is returned so that PreservarCheque can link cheque movements to its id.
        Return lddebe
    End Function

    ''' <summary>
    ''' Annulment only appends a CHEQUE ANULADO movement with effect EGRESO. No journal line is
    ''' linked, and the cheque row itself is not changed.
    ''' </summary>
    Public Sub AnularCheque()
        Dim cheq_movimiento As New cheque_movimiento
        cheq_movimiento.cheque_id = Cheque.id
        cheq_movimiento.fechahora = FechaHora
        cheq_movimiento.movimiento_estado_id = movimiento_estado.getIdEstado("CHEQUE ANULADO", "EGRESO")
        cheq_movimiento.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
        cheq_movimiento.Insert(getConn, gettrn)
    End Sub

    Public Function getSaldoCheques(ByVal ClienteID As Integer) As Decimal
        Dim lst As New List(Of cheque)
        ' The full date range and the empty text leave the client id as the only real filter.
        lst = modEntities.cheque.FillListByFiltros(Date.MinValue, Date.MaxValue, True, String.Empty, 0, ClienteID, Nothing, 0, 0, String.Empty, Nothing, Nothing, 0, False)
        ' Only cheques whose last movement has effect INGRESO count. For example, with cheques of
        ' 500 and 300 where the 300 last moved as EGRESO, the result is 500.
        Return lst.Where(Function(l) l.vUltimoMovimiento.Movimiento_estado.efecto = "INGRESO").Sum(Function(l) l.importe)
    End Function

End Class
