''' <summary>A line of a transfer: cash of an account, or one document (cheque, cupón, vale, transf. a rendir).</summary>
Public Class transferencia_linea
    Inherits ClsEntidadBase(Of transferencia_linea)

    Public Property transferencia_id As Integer
    Public Property cuenta_id As Integer
    Public Property importe As Decimal
    Public Property conciliado As Boolean
    ''' <summary>
    ''' vTipoPago and v_comprobante check the four document ids in the order cheque, cupón, vale,
    ''' transferencia a rendir; the first one above 0 decides the kind.
    ''' </summary>
    Public Property cheque_id As Integer
    Public Property pago_tarjeta_id As Integer
    Public Property pago_vale_id As Integer
    Public Property pago_cuenta_id As Integer

    ''' <summary>The system balance of the account (not stored).</summary>
    Public Property v_saldo As Decimal

    Private _v_lst_Billete As List(Of billete)
    ''' <summary>The foreign-currency notes of a cash line (not stored).</summary>
    Public Property v_lst_Billete As List(Of billete)
        Get
            ' Created on first read, so callers can add notes or sum over the list without null
            ' checks.
            If _v_lst_Billete Is Nothing Then _v_lst_Billete = New List(Of billete)
            Return _v_lst_Billete
        End Get
        Set(value As List(Of billete))
            _v_lst_Billete = value
        End Set
    End Property

#Region "Navegacion"
    Private _Transferencia As transferencia
    Public Property Transferencia As transferencia
        Get
            Return Navegar(_Transferencia, transferencia_id)
        End Get
        Set(value As transferencia)
            _Transferencia = value
        End Set
    End Property

    Private _Cuenta As cuenta
    Public Property Cuenta As cuenta
        Get
            ' As with the transfer's destination, a cached account whose id no longer matches
            ' cuenta_id is dropped, so Navegar loads the current one. v_importePeso and the
            ' descriptions all read through here.
            If _Cuenta IsNot Nothing AndAlso _Cuenta.id <> cuenta_id Then _Cuenta = Nothing
            Return Navegar(_Cuenta, cuenta_id)
        End Get
        Set(value As cuenta)
            _Cuenta = value
        End Set
    End Property

    Private _Cheque As cheque
    Public Property Cheque As cheque
        Get
            Return Navegar(_Cheque, cheque_id)
        End Get
        Set(value As cheque)
            _Cheque = value
        End Set
    End Property

    Private _Pago_tarjeta As pago_tarjeta
    Public Property Pago_tarjeta As pago_tarjeta
        Get
            Return Navegar(_Pago_tarjeta, pago_tarjeta_id)
        End Get
        Set(value As pago_tarjeta)
            _Pago_tarjeta = value
        End Set
    End Property

    Private _Pago_Vale As pago_vale
    Public Property Pago_Vale As pago_vale
        Get
            Return Navegar(_Pago_Vale, pago_vale_id)
        End Get
        Set(value As pago_vale)
            _Pago_Vale = value
        End Set
    End Property

    Private _Pago_Cuenta As pago_cuenta
    Public Property Pago_Cuenta As pago_cuenta
        Get
            Return Navegar(_Pago_Cuenta, pago_cuenta_id)
        End Get
        Set(value As pago_cuenta)
            _Pago_Cuenta = value
        End Set
    End Property

    Private _CajaFormaPago As caja_forma_pago
    ''' <summary>The register row of this line (by transferencia_linea_id), or a new one; never Nothing.</summary>
    Public Property CajaFormaPago As caja_forma_pago
        Get
            ' Looks up rows only while nothing is cached, handing Listar a fresh Nothing list each
            ' time. When no row has this line's id, a new unsaved caja_forma_pago is cached
            ' instead, so later reads do not query again.
            If _CajaFormaPago Is Nothing Then
                Dim lst As List(Of caja_forma_pago) = Nothing
                _CajaFormaPago = If(Listar(lst, "transferencia_linea_id").FirstOrDefault(), New caja_forma_pago)
            End If
            Return _CajaFormaPago
        End Get
        Set(value As caja_forma_pago)
            _CajaFormaPago = value
        End Set
    End Property

    Private _lstChequemovimiento As List(Of cheque_movimiento)
    Public Property lstChequemovimiento As List(Of cheque_movimiento)
        Get
            Return Listar(_lstChequemovimiento, "transferencia_linea_id")
        End Get
        Set(value As List(Of cheque_movimiento))
            _lstChequemovimiento = value
        End Set
    End Property
#End Region

#Region "Calculados"
    ''' <summary>
    ''' Shared by every line: maps an account id to whether it belongs to an EFECTIVO or METAL
    ''' payment form, so that each account is queried once and the answer reused.
    ''' </summary>
    Private Shared ReadOnly _cuentasEfectivo As New Dictionary(Of Integer, Boolean)

    ''' <summary>A cash line: no document, and an account of an EFECTIVO or METAL payment form.</summary>
    Public ReadOnly Property vEsEfectivo As Boolean
        Get
            ' Any document makes the line non-cash without touching the cache or the database.
            If cheque_id > 0 OrElse pago_tarjeta_id > 0 OrElse pago_vale_id > 0 OrElse pago_cuenta_id > 0 Then Return False
            Dim es As Boolean
            ' The dictionary is shared across threads, so the read, the query and the store happen
            ' under one lock; two lines of the same account cannot both miss and query.
            SyncLock _cuentasEfectivo
                If Not _cuentasEfectivo.TryGetValue(cuenta_id, es) Then
                    es = Escalar("SELECT 1 FROM forma_pago WHERE cuenta_id = @p0 AND tipo IN ('EFECTIVO', 'METAL') LIMIT 1", getConn, cuenta_id) IsNot Nothing
                    _cuentasEfectivo(cuenta_id) = es
                End If
            End SyncLock
            Return es
        End Get
    End Property

    Public Function v_saldoPeso() As Decimal
        ' Converts the system balance with the account currency's Cotizar, as v_importePeso does
        ' for importe.
        Return Cuenta.Moneda.Cotizar(v_saldo)
    End Function

    Public ReadOnly Property v_importePeso As Decimal
        Get
            Return Cuenta.Moneda.Cotizar(importe)
        End Get
    End Property

    ''' <summary>The fondo declared for this account in the session's operation.</summary>
    Public ReadOnly Property vFondoCaja As Decimal
        Get
            ' Reads the session's current register operation; fondo entries are matched by the
            ' account of their payment form and summed, giving 0 when none match.
            Return ClsVariablesSesion.Instancia.CajaOperacion.vLstFondoCaja.Where(Function(x) x.FormaPago.cuenta_id = cuenta_id).Sum(Function(x) x.importe)
        End Get
    End Property

    ''' <summary>The cash of this account in the session's pending closing transfers.</summary>
    Public ReadOnly Property vTransferenciaPendiente As Decimal
        Get
            ' Unlike the totals of transferencia, these amounts are summed as entered, without
            ' currency conversion.
            Return ClsVariablesSesion.Instancia.CajaOperacion.vLstTransferenciasPendientes.
                SelectMany(Function(t) t.lst_TransferenciaLinea).Where(Function(l) l.cuenta_id = cuenta_id AndAlso l.vEsEfectivo).Sum(Function(l) l.importe)
        End Get
    End Property

    Public Function v_cuentaDescripcion() As String
        Return Cuenta.descripcion
    End Function

    Public ReadOnly Property vVerLstBilletes As String
        Get
            ' Puts one note per line as "denominacion - nro_serie"; an empty list gives "".
            Return String.Join(vbCrLf, v_lst_Billete.Select(Function(b) b.denominacion & " - " & b.nro_serie))
        End Get
    End Property

    Public ReadOnly Property vTipoPago As String
        Get
            ' Checks documents in a fixed order, so the first id that is set wins; only a line
            ' with no document falls through to the cash label with its account's description.
            If cheque_id > 0 Then Return "CHEQUES"
            If pago_tarjeta_id > 0 Then Return "CUPONES"
            If pago_vale_id > 0 Then Return "VALES"
            If pago_cuenta_id > 0 Then Return "TRANSFERENCIAS A RENDIR"
            Return "EFECTIVO " & Cuenta.descripcion
        End Get
    End Property

    Public ReadOnly Property vDetalle As String
        Get
            Return Cuenta.descripcion
        End Get
    End Property

    Public ReadOnly Property v_detalle As String
        Get
            Return vDetalle
        End Get
    End Property

    ''' <summary>The document of the line, e.g. "Cheque 1234"; "" for cash.</summary>
    Public ReadOnly Property v_comprobante As String
        Get
            ' Only the cheque shows its own number, read through the Cheque navigation; the other
            ' documents are shown by their id.
            If cheque_id > 0 Then Return "Cheque " & Cheque.nro_cheque
            If pago_tarjeta_id > 0 Then Return "Cupón " & pago_tarjeta_id
            If pago_vale_id > 0 Then Return "Vale " & pago_vale_id
            If pago_cuenta_id > 0 Then Return "Transf. a rendir " & pago_cuenta_id
            Return ""
        End Get
    End Property

    Public ReadOnly Property vDetalleComprobantes As String
        Get
            ' For a cash line v_comprobante is "", so the result is a space and the account
            ' description in parentheses.
            Return v_comprobante & " (" & Cuenta.descripcion & ")"
        End Get
    End Property
#End Region

    Friend Shared Function FillListByTransferenciaIds(ids As List(Of Integer), conn As MySql.Data.MySqlClient.MySqlConnection) As List(Of transferencia_linea)
        ' Fetches lines for many transfers at once through FillListByColumna on transferencia_id;
        ' FillListByFilter calls it when cargarLineas is set.
        Return FillListByColumna("transferencia_id", ids, conn)
    End Function
End Class
