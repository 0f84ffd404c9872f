''' <summary>
''' An amount of one payment form declared in a register operation: APERTURA, CIERRE (fondo),
''' ARQUEO, TRANSFERENCIA or DIFERENCIA.
''' </summary>
Public Class caja_forma_pago
    Inherits ClsEntidadBase(Of caja_forma_pago)

    Public Property caja_operacion_id As Integer
    Public Property forma_pago_id As Integer
    Public Property tipo As String
    Public Property importe As Decimal
    Public Shadows Property fechahora As Date
    Public Property transferencia_linea_id As Integer

    Private _FormaPago As forma_pago
    Public Property FormaPago As forma_pago
        Get
            If _FormaPago IsNot Nothing AndAlso _FormaPago.id <> forma_pago_id Then _FormaPago = Nothing
            Return Navegar(_FormaPago, forma_pago_id)
        End Get
        Set(value As forma_pago)
            _FormaPago = value
        End Set
    End Property

    Private _TransferenciaLinea As transferencia_linea
    Public Property TransferenciaLinea As transferencia_linea
        Get
            Return Navegar(_TransferenciaLinea, transferencia_linea_id)
        End Get
        Set(value As transferencia_linea)
            _TransferenciaLinea = value
        End Set
    End Property

    Private _CajaOperacion As caja_operacion
    Public Property CajaOperacion As caja_operacion
        Get
            Return Navegar(_CajaOperacion, caja_operacion_id)
        End Get
        Set(value As caja_operacion)
            _CajaOperacion = value
        End Set
    End Property

    ''' <summary>The group of rows saved together (a transfer, a close); kept in adicionales.</summary>
    Public Property vIdGrupoAdic As Integer
        Get
            Return CInt(If(getAdicional("id_grupo"), 0))
        End Get
        Set(value As Integer)
            setAdicional("id_grupo", value)
        End Set
    End Property

    ''' <summary>True for a closing transfer, which is generated when the operation closes; kept in adicionales.</summary>
    Public Property vEsTransferenciaDeCierre As Boolean
        Get
            Return CBool(If(getAdicional("transferencia_cierre"), False))
        End Get
        Set(value As Boolean)
            setAdicional("transferencia_cierre", value)
        End Set
    End Property

    ''' <summary>The count per denomination of the amount; kept in adicionales.</summary>
    Private _vLstDenominaciones As npJsonMonedaDenominaciones
    Public Property vLstDenominaciones As npJsonMonedaDenominaciones
        Get
            If _vLstDenominaciones Is Nothing Then _vLstDenominaciones = New npJsonMonedaDenominaciones(CStr(If(getAdicional("denominaciones"), "")))
            Return _vLstDenominaciones
        End Get
        Set(value As npJsonMonedaDenominaciones)
            _vLstDenominaciones = value
            setAdicional("denominaciones", If(value Is Nothing, Nothing, value.getJson()))
        End Set
    End Property

    ''' <summary>
    ''' True while it is part of the closing data of an open operation: the fondo (CIERRE), the
    ''' count (ARQUEO) and the closing transfers not generated yet.
    ''' </summary>
    Public ReadOnly Property vPendiente As Boolean
        Get
            If CajaOperacion.vCerrada Then Return False
            Select Case tipo.ToUpper()
                Case "CIERRE", "ARQUEO"
                    Return True
                Case "TRANSFERENCIA"
                    Return vEsTransferenciaDeCierre AndAlso Not TransferenciaLinea.Transferencia.vGenerada
            End Select
            Return False
        End Get
    End Property

    Public ReadOnly Property vFormaPago As String
        Get
            Return FormaPago.nombre
        End Get
    End Property

    Public ReadOnly Property vTransferenciaNro As String
        Get
            If transferencia_linea_id = 0 Then Return ""
            Return TransferenciaLinea.Transferencia.v_nro_transferencia
        End Get
    End Property

    ''' <summary>The balance in the ledger of the payment form's account at that moment, in the branch.</summary>
    Public Function getSaldoFormaPago(fecha As Date, sucursal_id As Integer) As Decimal
        Dim saldo = Escalar("SELECT SUM(ld.debe - ld.haber) FROM libro_diario ld JOIN proceso p ON p.id = ld.proceso_id " &
                            "WHERE ld.cuenta_id = @p0 AND ld.sucursal_id = @p1 AND p.fecha_operacion <= @p2", getConn, FormaPago.cuenta_id, sucursal_id, fecha)
        Return If(saldo Is Nothing, 0D, CDec(saldo))
    End Function

    Public Shared Function FillListByCajaOperacionIds(ids As List(Of Integer), conn As MySql.Data.MySqlClient.MySqlConnection) As List(Of caja_forma_pago)
        Return FillListByColumna("caja_operacion_id", ids, conn)
    End Function
End Class
