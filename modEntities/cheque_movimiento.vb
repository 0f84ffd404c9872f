Imports MySql.Data.MySqlClient

''' <summary>A movement of a cheque (income, output, rejection...) with its state and journal line.</summary>
Public Class cheque_movimiento
    Inherits ClsEntidadBase(Of cheque_movimiento)

    ''' <summary>
    ''' The link to the cheque; the Cheque navigation and FillListByChequeIds both go through it.
    ''' </summary>
    Public Property cheque_id As Integer
    Public Property sucursal_id As Integer
    Public Property movimiento_estado_id As Integer
    ''' <summary>
    ''' The sort key for choosing a latest movement, with id as the tie-breaker in FillUltimo and in
    ''' cheque's queries.
    ''' </summary>
    Public Shadows Property fechahora As Date
    Public Property banco_operacion_id As Integer
    ''' <summary>
    ''' 0 means there is no journal line; cheque.CargarRelaciones only loads positive ids, and
    ''' cheque.vConciliado reads 0 as conciliado.
    ''' </summary>
    Public Property libro_diario_id As Integer
    Public Property pago_id As Integer
    Public Property pago_prov_id As Integer
    Public Property transferencia_linea_id As Integer
    ''' <summary>
    ''' Joins the movement to a caja through caja_operacion; with 0, cheque.vEnCarteraCaja returns
    ''' False.
    ''' </summary>
    Public Property caja_operacion_id As Integer
    Public Property entidad_id As Integer
    Public Property prestamo_linea_id As Integer
    Public Property prestamo_id As Integer

    Private _Cheque As cheque
    Public Property Cheque As cheque
        Get
            ' cheque.CargarRelaciones sets _Cheque for every movement it loads, so the getter gets
            ' a filled field next to cheque_id.
            Return Navegar(_Cheque, cheque_id)
        End Get
        Set(value As cheque)
            _Cheque = value
        End Set
    End Property

    Private _LibroDiario As libro_diario
    Public Property LibroDiario As libro_diario
        Get
            Return Navegar(_LibroDiario, libro_diario_id)
        End Get
        Set(value As libro_diario)
            _LibroDiario = value
        End Set
    End Property

    Private _Movimiento_estado As movimiento_estado
    Public Property Movimiento_estado As movimiento_estado
        Get
            Return Navegar(_Movimiento_estado, movimiento_estado_id)
        End Get
        Set(value As movimiento_estado)
            _Movimiento_estado = value
        End Set
    End Property

    Public Shared Function FillListByLibroDiarioIds(ids As List(Of Integer), conn As MySqlConnection) As List(Of cheque_movimiento)
        Return FillListByColumna("libro_diario_id", ids, conn)
    End Function

    ''' <summary>
    ''' cheque.CargarRelaciones calls this with the distinct ids of a list, so one query covers
    ''' every cheque.
    ''' </summary>
    Friend Shared Function FillListByChequeIds(ids As List(Of Integer), conn As MySqlConnection) As List(Of cheque_movimiento)
        Return FillListByColumna("cheque_id", ids, conn)
    End Function

    Friend Shared Function FillByBancoOperacionCheque(banco_operacion_id As Integer, cheque_id As Integer, conn As MySqlConnection) As cheque_movimiento
        ' When several rows share the banco_operacion and cheque, the highest id wins; no row
        ' gives Nothing.
        Return Consulta("SELECT * FROM cheque_movimiento WHERE banco_operacion_id = @p0 AND cheque_id = @p1 ORDER BY id DESC LIMIT 1", conn, banco_operacion_id, cheque_id).FirstOrDefault()
    End Function

    ''' <summary>The cheque's latest movement in that branch (0 = any) whose state has that efecto ("" = any), or Nothing.</summary>
    Friend Shared Function FillUltimo(cheque_id As Integer, sucursal_id As Integer, efecto As String, conn As MySqlConnection) As cheque_movimiento
        ' @p1 = 0 turns off the branch filter and @p2 = '' turns off the efecto filter. The LEFT
        ' JOIN keeps movements without a state only while efecto is ''. For example,
        ' cheque.UltimoIngresoEnSucursal passes (id, 0, "") to get the overall latest movement and
        ' checks it itself. v_UltimoMovimientoSucIngreso passes a branch and "INGRESO", so it
        ' returns the latest income even when a later output exists.
        Return Consulta("SELECT m.* FROM cheque_movimiento m LEFT JOIN movimiento_estado e ON e.id = m.movimiento_estado_id " &
                        "WHERE m.cheque_id = @p0 AND (@p1 = 0 OR m.sucursal_id = @p1) AND (@p2 = '' OR e.efecto = @p2) " &
                        "ORDER BY m.fechahora DESC, m.id DESC LIMIT 1", conn, cheque_id, sucursal_id, efecto).FirstOrDefault()
    End Function
End Class
