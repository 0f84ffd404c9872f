''' <summary>A shift of a register: opened by a user, closed with its fondo, transfers and differences.</summary>
Public Class caja_operacion
    Inherits ClsEntidadBase(Of caja_operacion)

    Public Property caja_id As Integer
    Public Property usuario_id As Integer
    Public Property apertura As Date
    ''' <summary>
    ''' A date on or before 1/1/1900 means the shift is still open; vCerrada,
    ''' FillListByCajasAbiertas and FillListByFilter all test against that date.
    ''' </summary>
    Public Property cierre As Date
    ''' <summary>
    ''' The part after the last '-' is read as the sequence number by UltimoNumeroCajaOperacion.
    ''' </summary>
    Public Property nro_caja_operacion As String

    Private _Caja As caja
    Public Property Caja As caja
        Get
            Return Navegar(_Caja, caja_id)
        End Get
        Set(value As caja)
            _Caja = value
        End Set
    End Property

    Private _Usuario As usuario
    Public Property Usuario As usuario
        Get
            Return Navegar(_Usuario, usuario_id)
        End Get
        Set(value As usuario)
            _Usuario = value
        End Set
    End Property

    Private _lstCajaFormaPago As List(Of caja_forma_pago)
    ''' <summary>Its payment-form rows, each pointing back to this object; Nothing reloads.</summary>
    Public Property lstCajaFormaPago As List(Of caja_forma_pago)
        Get
            If _lstCajaFormaPago Is Nothing Then
                Listar(_lstCajaFormaPago, "caja_operacion_id")
                ' Each loaded row gets this object as its CajaOperacion, so vPendiente reads this
                ' instance's cierre instead of loading the operation again. Rows assigned through
                ' the setter do not get this link.
                For Each cfp In _lstCajaFormaPago
                    cfp.CajaOperacion = Me
                Next
            End If
            Return _lstCajaFormaPago
        End Get
        Set(value As List(Of caja_forma_pago))
            _lstCajaFormaPago = value
        End Set
    End Property

#Region "Adicionales"
    ''' <summary>
    ''' The user who closed the shift, kept in adicionales; 0 when not set.
    ''' </summary>
    Public Property vUsuarioCierreIdAdic As Integer
        Get
            Return CInt(If(getAdicional("usuario_cierre_id"), 0))
        End Get
        Set(value As Integer)
            setAdicional("usuario_cierre_id", value)
        End Set
    End Property

    ''' <summary>The user charged with a shortfall above the tolerance; 0 means the opener.</summary>
    Public Property vUsuarioDifIdAdic As Integer
        Get
            Return CInt(If(getAdicional("usuario_dif_id"), 0))
        End Get
        Set(value As Integer)
            setAdicional("usuario_dif_id", value)
            ' Drops the cached user, so vUsuarioDifAdic navigates to the new id on its next read.
            _vUsuarioDifAdic = Nothing
        End Set
    End Property

    Private _vUsuarioDifAdic As usuario
    Public ReadOnly Property vUsuarioDifAdic As usuario
        Get
            Return Navegar(_vUsuarioDifAdic, vUsuarioDifIdAdic)
        End Get
    End Property

    Public Sub ClearUsuarioDifAdic()
        _vUsuarioDifAdic = Nothing
    End Sub
#End Region

#Region "Display"
    Public ReadOnly Property vCerrada As Boolean
        Get
            ' Compared with the empty date 1/1/1900, so a shift whose cierre still has that
            ' default reads as open.
            Return cierre > #1/1/1900#
        End Get
    End Property

    Public ReadOnly Property vAbierta As Boolean
        Get
            ' Requires id > 0, so a new, unsaved operation is neither open nor closed.
            Return id > 0 AndAlso Not vCerrada
        End Get
    End Property

    Public ReadOnly Property vUsuario As String
        Get
            Return Usuario.ApeyNom
        End Get
    End Property

    Public ReadOnly Property vCaja As String
        Get
            Return Caja.vNroNombre
        End Get
    End Property

    Public ReadOnly Property vFechaCierre As String
        Get
            ' Closed shifts show cierre in the current culture's general short date-time pattern
            ' "g"; open ones show an empty string.
            Return If(vCerrada, cierre.ToString("g"), "")
        End Get
    End Property
#End Region

#Region "Lotes"
    Private _vLstLoteFiscalAbiertos As List(Of fiscal_lote)
    ''' <summary>The open fiscal lots of the register's points of sale.</summary>
    Public ReadOnly Property vLstLoteFiscalAbiertos As List(Of fiscal_lote)
        Get
            If _vLstLoteFiscalAbiertos Is Nothing Then
                ' A register with caja_id 0 gets an empty list without a query. Otherwise the lots
                ' are requested over the whole date range, MinValue to MaxValue, for this
                ' register. The result is cached until ClearLstLoteFiscalAbiertos.
                _vLstLoteFiscalAbiertos = If(caja_id = 0, New List(Of fiscal_lote), fiscal_lote.FillListByParameters(Date.MinValue, Date.MaxValue, caja_id, True))
            End If
            Return _vLstLoteFiscalAbiertos
        End Get
    End Property

    Public Sub ClearLstLoteFiscalAbiertos()
        _vLstLoteFiscalAbiertos = Nothing
    End Sub

    Public ReadOnly Property TieneLoteFiscalAbierto As Boolean
        Get
            Return vLstLoteFiscalAbiertos.Count > 0
        End Get
    End Property

    Private _vLstLotePosnetAbiertos As List(Of lote)
    ''' <summary>The posnet lots of the register's branch not closed yet.</summary>
    Public ReadOnly Property vLstLotePosnetAbiertos As List(Of lote)
        Get
            If _vLstLotePosnetAbiertos Is Nothing Then
                ' Filters the result of lote.FillList in memory: fecha_cierre on or before
                ' 1/1/1900 means not closed, and the lot's Posnet must belong to the register's
                ' branch. Cached until ClearLstLotePosnetAbiertos.
                _vLstLotePosnetAbiertos = lote.FillList(getConn).FindAll(Function(l) l.fecha_cierre <= #1/1/1900# AndAlso l.Posnet.sucursal_id = Caja.sucursal_id)
            End If
            Return _vLstLotePosnetAbiertos
        End Get
    End Property

    Public Sub ClearLstLotePosnetAbiertos()
        _vLstLotePosnetAbiertos = Nothing
    End Sub

    Public ReadOnly Property TieneLotePosnetAbierto As Boolean
        Get
            Return vLstLotePosnetAbiertos.Count > 0
        End Get
    End Property
#End Region

#Region "Formas de pago y transferencias"
    Public Sub ClearlstCajaFormaPago()
        _lstCajaFormaPago = Nothing
    End Sub

    ''' <summary>The rows of that tipo (not deleted), only the pending ones when asked.</summary>
    Public Function vLstCajaFormaPagoTipo(tipo As String, soloPendientes As Boolean) As List(Of caja_forma_pago)
        ' Tipo is matched ignoring case and rows marked "D" in EstadoFila are left out. With
        ' soloPendientes, only rows whose vPendiente is true remain, which is none once the
        ' operation is closed.
        Return lstCajaFormaPago.FindAll(Function(x) String.Equals(x.tipo, tipo, StringComparison.OrdinalIgnoreCase) AndAlso x.EstadoFila <> "D"c AndAlso (Not soloPendientes OrElse x.vPendiente))
    End Function

    ''' <summary>The fondo de caja: its CIERRE rows.</summary>
    Public ReadOnly Property vLstFondoCaja As List(Of caja_forma_pago)
        Get
            Return lstCajaFormaPago.FindAll(Function(x) String.Equals(x.tipo, "CIERRE", StringComparison.OrdinalIgnoreCase) AndAlso x.EstadoFila <> "D"c)
        End Get
    End Property

    Public ReadOnly Property TieneFondoCaja As Boolean
        Get
            Return vLstFondoCaja.Count > 0
        End Get
    End Property

    ''' <summary>The fondo in pesos.</summary>
    Public ReadOnly Property vImporteFondoCaja As Decimal
        Get
            ' Each row's amount goes through Cotizar of its payment form's currency before
            ' summing, so rows in several currencies add up to one figure.
            Return vLstFondoCaja.Sum(Function(x) x.FormaPago.Moneda.Cotizar(x.importe))
        End Get
    End Property

    Private _vLstTransferencias As List(Of transferencia)
    ''' <summary>The transfers whose lines were declared in this operation.</summary>
    Public ReadOnly Property vLstTransferencias As List(Of transferencia)
        Get
            If _vLstTransferencias Is Nothing Then
                ' Works in two steps: first the distinct transfer line ids of the non-deleted
                ' rows, then the distinct transfers of those lines. It is built from
                ' lstCajaFormaPago, and ClearLstInfoTurno drops both caches together.
                Dim lineas = transferencia_linea.FillListByIds(lstCajaFormaPago.Where(Function(x) x.transferencia_linea_id > 0 AndAlso x.EstadoFila <> "D"c).Select(Function(x) x.transferencia_linea_id).Distinct().ToList(), getConn)
                _vLstTransferencias = transferencia.FillListByIds(lineas.Select(Function(l) l.transferencia_id).Distinct().ToList(), getConn)
            End If
            Return _vLstTransferencias
        End Get
    End Property

    Public Sub ClearLstTransferencias()
        _vLstTransferencias = Nothing
    End Sub

    ''' <summary>The closing transfers saved and not generated yet.</summary>
    Public ReadOnly Property vLstTransferenciasPendientes As List(Of transferencia)
        Get
            Return vLstTransferencias.FindAll(Function(t) Not t.vGenerada)
        End Get
    End Property

    Public ReadOnly Property vLstTransferenciasComprobantesPendientes As List(Of transferencia)
        Get
            ' Pending transfers that carry at least one line whose vEsEfectivo is false.
            Return vLstTransferenciasPendientes.FindAll(Function(t) t.lst_TransferenciaLinea.Exists(Function(l) Not l.vEsEfectivo))
        End Get
    End Property

    ''' <summary>The cash of the pending closing transfers, in pesos.</summary>
    Public ReadOnly Property vImporteTransfEfectivoPendiente As Decimal
        Get
            ' Sums, in pesos through v_importePeso, only the cash lines of the pending transfers;
            ' e.g. two pending transfers with cash lines of 100 and 50 give 150.
            Return vLstTransferenciasPendientes.Sum(Function(t) t.lst_TransferenciaLinea.Where(Function(l) l.vEsEfectivo).Sum(Function(l) l.v_importePeso))
        End Get
    End Property

    Public ReadOnly Property TieneTransferenciaEfectivoPendiente As Boolean
        Get
            Return vLstTransferenciasPendientes.Exists(Function(t) t.lst_TransferenciaLinea.Exists(Function(l) l.vEsEfectivo))
        End Get
    End Property

    Public Sub ClearLstInfoTurno()
        ' Resets the shift's rows, its transfers and the cached difference user together, so the
        ' next reads all load fresh.
        _lstCajaFormaPago = Nothing
        _vLstTransferencias = Nothing
        _vUsuarioDifAdic = Nothing
    End Sub
#End Region

#Region "Comprobantes en cartera"
    Private _lstCheques As List(Of Integer)
    Private _lstPagoTarjeta As List(Of Integer)
    Private _lstPagoVale As List(Of Integer)

    ''' <summary>The ids of the documents whose last movement is an INGRESO in a shift of this register.</summary>
    Private Function EnCartera(tabla As String, columna As String) As List(Of Integer)
        ' The table and column come from the callers' literal arguments; only caja_id is bound.
        ' The correlated subquery keeps each document's newest movement row (highest id), and that
        ' row must be an INGRESO in some shift of this register.
        Dim sql = "SELECT CAST(GROUP_CONCAT(m.`" & columna & "`) AS CHAR) FROM `" & tabla & "` m " &
                  "JOIN movimiento_estado me ON me.id = m.movimiento_estado_id " &
                  "JOIN caja_operacion co ON co.id = m.caja_operacion_id " &
                  "WHERE co.caja_id = @p0 AND me.efecto = 'INGRESO' AND m.`" & columna & "` > 0 " &
                  "AND m.id = (SELECT MAX(m2.id) FROM `" & tabla & "` m2 WHERE m2.`" & columna & "` = m.`" & columna & "`)"
        ' GROUP_CONCAT yields one comma list such as "5,7", split below into [5, 7]. When Escalar
        ' gives Nothing, the If turns it into "", which splits into an empty list.
        Dim ids = CStr(If(Escalar(sql, getConn, caja_id), ""))
        Return ids.Split({","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(x) CInt(x)).ToList()
    End Function

    Private ReadOnly Property lstCheques As List(Of Integer)
        Get
            ' Cheques come from cheque_movimiento; cupones and vales below share
            ' movimiento_comprobante and are told apart by the id column.
            If _lstCheques Is Nothing Then _lstCheques = EnCartera("cheque_movimiento", "cheque_id")
            Return _lstCheques
        End Get
    End Property

    Private ReadOnly Property lstPagoTarjeta As List(Of Integer)
        Get
            If _lstPagoTarjeta Is Nothing Then _lstPagoTarjeta = EnCartera("movimiento_comprobante", "pago_tarjeta_id")
            Return _lstPagoTarjeta
        End Get
    End Property

    Private ReadOnly Property lstPagoVale As List(Of Integer)
        Get
            If _lstPagoVale Is Nothing Then _lstPagoVale = EnCartera("movimiento_comprobante", "pago_vale_id")
            Return _lstPagoVale
        End Get
    End Property

    Public Sub ClearLstCheques()
        _lstCheques = Nothing
    End Sub

    Public Sub ClearLstPagoTarjeta()
        _lstPagoTarjeta = Nothing
    End Sub

    Public Sub ClearLstPagoVale()
        _lstPagoVale = Nothing
    End Sub

    ''' <summary>True when cheques, cupones or vales are held in this register.</summary>
    Public Function TieneComprobantesParaTransferir() As Boolean
        ' Any held cheque, card coupon or vale is enough. Each list is loaded once and cached
        ' until its Clear method runs.
        Return lstCheques.Any OrElse lstPagoTarjeta.Any OrElse lstPagoVale.Any
    End Function

    ''' <summary>True when some document held in the register is in no pending closing transfer.</summary>
    Public Function TieneComprobantesPendientes() As Boolean
        ' Collects every line of the pending closing transfers once, so each held document can be
        ' tested against them.
        Dim lineas = vLstTransferenciasPendientes.SelectMany(Function(t) t.lst_TransferenciaLinea).ToList()
        ' E.g. held cheques 5 and 7 with pending lines covering only cheque 5 give True, since 7
        ' is in none of them. With no held documents the result is False.
        Return lstCheques.Exists(Function(i) Not lineas.Exists(Function(l) l.cheque_id = i)) OrElse
               lstPagoTarjeta.Exists(Function(i) Not lineas.Exists(Function(l) l.pago_tarjeta_id = i)) OrElse
               lstPagoVale.Exists(Function(i) Not lineas.Exists(Function(l) l.pago_vale_id = i))
    End Function
#End Region

    ''' <summary>The number of the register's next operation.</summary>
    Public Function UltimoNumeroCajaOperacion(caja_id As Integer) As Integer
        ' The caja_id argument, not this object's property, chooses the register. For "2-0012",
        ' SUBSTRING_INDEX takes "0012" and the cast gives 12, so the next number is 13.
        Dim ultimo = Escalar("SELECT MAX(CAST(SUBSTRING_INDEX(nro_caja_operacion, '-', -1) AS UNSIGNED)) FROM caja_operacion WHERE caja_id = @p0", getConn, caja_id)
        ' When Escalar gives Nothing the count starts from 0, so the first operation is number 1.
        Return If(ultimo Is Nothing, 0, CInt(ultimo)) + 1
    End Function

    ''' <summary>The operations not closed, of the branch's registers (sucursal_id 0: all).</summary>
    Public Shared Function FillListByCajasAbiertas(conn As MySql.Data.MySqlClient.MySqlConnection, sucursal_id As Integer) As List(Of caja_operacion)
        ' An operation counts as open while cierre is on or before 1900-01-01. sucursal_id 0 turns
        ' off the branch test, which getUltimaOperacionAbierta in caja relies on.
        Return Consulta("SELECT co.* FROM caja_operacion co JOIN caja c ON c.id = co.caja_id " &
                        "WHERE co.cierre <= '1900-01-01' AND (@p0 = 0 OR c.sucursal_id = @p0) ORDER BY co.apertura", conn, sucursal_id)
    End Function

    ''' <summary>
    ''' The operations of the session branch opened between desde and hasta; usuario_id and caja_id 0
    ''' mean all, turnosCerrados Nothing means open and closed.
    ''' </summary>
    Public Shared Function FillListByFilter(conn As MySql.Data.MySqlClient.MySqlConnection, desde As Date, hasta As Date, usuario_id As Integer, caja_id As Integer, turnosCerrados As Boolean?) As List(Of caja_operacion)
        ' Encodes the three-way filter for SQL: Nothing gives -1 (both), True gives 1 (closed) and
        ' False gives 0 (open).
        Dim cerrados As Integer = If(turnosCerrados.HasValue, If(turnosCerrados.Value, 1, 0), -1)
        ' Without a session the branch id is 0, which the query's @p5 = 0 test reads as all
        ' branches.
        Dim sucursal_id = If(ClsVariablesSesion.Instancia Is Nothing, 0, ClsVariablesSesion.Instancia.Sucursal.id)
        ' Arguments map in order to @p0 through @p5 (desde, hasta, usuario_id, caja_id, cerrados,
        ' sucursal_id). A 0 in usuario_id or caja_id, like -1 in cerrados, turns that test off;
        ' the newest openings come first.
        Return Consulta("SELECT co.* FROM caja_operacion co JOIN caja c ON c.id = co.caja_id " &
                        "WHERE co.apertura >= @p0 AND co.apertura <= @p1 AND (@p2 = 0 OR co.usuario_id = @p2) AND (@p3 = 0 OR co.caja_id = @p3) " &
                        "AND (@p4 = -1 OR (@p4 = 1 AND co.cierre > '1900-01-01') OR (@p4 = 0 AND co.cierre <= '1900-01-01')) " &
                        "AND (@p5 = 0 OR c.sucursal_id = @p5) ORDER BY co.apertura DESC", conn, desde, hasta, usuario_id, caja_id, cerrados, sucursal_id)
    End Function
End Class
