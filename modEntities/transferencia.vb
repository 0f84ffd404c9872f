''' <summary>A transfer of cash and documents from a branch (and register) to another.</summary>
Public Class transferencia
    Inherits ClsEntidadBase(Of transferencia)

    ''' <summary>
    ''' With proceso_id 0, vGenerada returns False and vCajaOrigen returns "" without querying; the
    ''' origin register is reached through this process's caja_operacion.
    ''' </summary>
    Public Property proceso_id As Integer
    Public Property proceso_recibido_id As Integer
    Public Property sucursal_origen As Integer
    Public Property sucursal_destino As Integer
    Public Property caja_destino_id As Integer
    Public Property nro_transferencia As String
    Public Property fechahora_origen As Date
    Public Property fechahora_recibido As Date
    Public Property usuario_registro As Integer
    ''' <summary>
    ''' FillListByFilter's soloPendientes treats usuario_recibio = 0 as not yet received.
    ''' </summary>
    Public Property usuario_recibio As Integer

    Private _Proceso As proceso
    Public Property Proceso As proceso
        Get
            Return Navegar(_Proceso, proceso_id)
        End Get
        Set(value As proceso)
            _Proceso = value
        End Set
    End Property

    Private _ProcesoRecibido As proceso
    Public Property ProcesoRecibido As proceso
        Get
            Return Navegar(_ProcesoRecibido, proceso_recibido_id)
        End Get
        Set(value As proceso)
            _ProcesoRecibido = value
        End Set
    End Property

    Private _SucursalOrigen As sucursal
    Public Property SucursalOrigen As sucursal
        Get
            Return Navegar(_SucursalOrigen, sucursal_origen)
        End Get
        Set(value As sucursal)
            _SucursalOrigen = value
        End Set
    End Property

    Private _SucursalDestino As sucursal
    Public Property SucursalDestino As sucursal
        Get
            ' The destination is chosen after the first read, so a changed id reloads it.
            If _SucursalDestino IsNot Nothing AndAlso _SucursalDestino.id <> sucursal_destino Then _SucursalDestino = Nothing
            Return Navegar(_SucursalDestino, sucursal_destino)
        End Get
        Set(value As sucursal)
            _SucursalDestino = value
        End Set
    End Property

    Private _lst_TransferenciaLinea As List(Of transferencia_linea)
    Public Property lst_TransferenciaLinea As List(Of transferencia_linea)
        Get
            Return Listar(_lst_TransferenciaLinea, "transferencia_id")
        End Get
        Set(value As List(Of transferencia_linea))
            _lst_TransferenciaLinea = value
        End Set
    End Property

    ''' <summary>The foreign-currency notes of its lines.</summary>
    Public ReadOnly Property vLstBilletes As List(Of billete)
        Get
            ' Flattens the notes of every line in line order; a line without notes adds nothing,
            ' since v_lst_Billete is never Nothing.
            Return lst_TransferenciaLinea.SelectMany(Function(l) l.v_lst_Billete).ToList()
        End Get
    End Property

    ''' <summary>
    ''' True once its accounting exists. A closing transfer is saved without it and is generated
    ''' when the register closes.
    ''' </summary>
    Public ReadOnly Property vGenerada As Boolean
        Get
            If proceso_id = 0 Then Return False
            ' Any libro_diario row that carries the process id counts as generated.
            Return Escalar("SELECT 1 FROM libro_diario WHERE proceso_id = @p0 LIMIT 1", getConn, proceso_id) IsNot Nothing
        End Get
    End Property

#Region "Totales"
    Public ReadOnly Property v_total_Efectivo As Decimal
        Get
            ' Every total converts each line through its account currency's Cotizar
            ' (v_importePeso) before summing.
            Return lst_TransferenciaLinea.Where(Function(l) l.vEsEfectivo).Sum(Function(l) l.v_importePeso)
        End Get
    End Property

    Public ReadOnly Property v_total_Cheques As Decimal
        Get
            Return lst_TransferenciaLinea.Where(Function(l) l.cheque_id > 0).Sum(Function(l) l.v_importePeso)
        End Get
    End Property

    Public ReadOnly Property v_total_Cupones As Decimal
        Get
            Return lst_TransferenciaLinea.Where(Function(l) l.pago_tarjeta_id > 0).Sum(Function(l) l.v_importePeso)
        End Get
    End Property

    Public ReadOnly Property v_total_Vales As Decimal
        Get
            Return lst_TransferenciaLinea.Where(Function(l) l.pago_vale_id > 0).Sum(Function(l) l.v_importePeso)
        End Get
    End Property

    Public ReadOnly Property v_total_transferencia_a_rendir As Decimal
        Get
            Return lst_TransferenciaLinea.Where(Function(l) l.pago_cuenta_id > 0).Sum(Function(l) l.v_importePeso)
        End Get
    End Property

    Public ReadOnly Property v_total_transferencia As Decimal
        Get
            ' Sums every line. A line with no document whose account is not of an EFECTIVO or
            ' METAL form is counted here but in none of the totals above.
            Return lst_TransferenciaLinea.Sum(Function(l) l.v_importePeso)
        End Get
    End Property
#End Region

#Region "Display"
    Public ReadOnly Property v_nro_transferencia As String
        Get
            ' Pads to eight digits, so "42" shows as "00000042"; longer numbers are left whole.
            Return nro_transferencia.PadLeft(8, "0"c)
        End Get
    End Property

    ''' <summary>The register the transfer left from (that of its process's operation).</summary>
    Public ReadOnly Property vCajaOrigen As String
        Get
            If proceso_id = 0 Then Return ""
            ' Follows proceso to caja_operacion to caja and formats "nro - nombre", e.g. "3 -
            ' Principal". When no row matches, the result is "".
            Return CStr(If(Escalar("SELECT CONCAT(c.nro, ' - ', c.nombre) FROM proceso p JOIN caja_operacion co ON co.id = p.caja_operacion_id " &
                                   "JOIN caja c ON c.id = co.caja_id WHERE p.id = @p0", getConn, proceso_id), ""))
        End Get
    End Property

    Public ReadOnly Property vCajaDestino As String
        Get
            If caja_destino_id = 0 Then Return ""
            ' When FillById finds nothing, ?. yields Nothing. vSucursalCajaDestino's comparison
            ' with "" still treats that as empty, because VB compares Nothing equal to "".
            Return caja.FillById(caja_destino_id, getConn)?.vNroNombre
        End Get
    End Property

    Public ReadOnly Property vSucursalCajaOrigen As String
        Get
            Dim c = vCajaOrigen
            ' Shows the branch alone when no register is known, e.g. "Centro"; otherwise it gives
            ' e.g. "Centro / 3 - Principal".
            Return SucursalOrigen.nombre & If(c = "", "", " / " & c)
        End Get
    End Property

    Public ReadOnly Property vSucursalCajaDestino As String
        Get
            Dim c = vCajaDestino
            Return SucursalDestino.nombre & If(c = "", "", " / " & c)
        End Get
    End Property

    Public ReadOnly Property vApeyNomRegistro As String
        Get
            ' A user id with no row, such as 0, gives "".
            Return If(usuario.FillById(usuario_registro, getConn)?.ApeyNom, "")
        End Get
    End Property

    Public ReadOnly Property vApeyNomRecibio As String
        Get
            Return If(usuario.FillById(usuario_recibio, getConn)?.ApeyNom, "")
        End Get
    End Property

    Public ReadOnly Property vObservacion As String
        Get
            Return Proceso.observacion
        End Get
    End Property
#End Region

    Public Sub FillBytransferencia(id As Integer, conn As MySql.Data.MySqlClient.MySqlConnection)
        Fill(id, conn)
    End Sub

    ''' <summary>The next transfer number of the session branch.</summary>
    Public Shared Function UltimoNro() As Integer
        ' Casting to UNSIGNED makes the maximum numeric, so "10" beats "9" and "00000041" counts
        ' as 41. Numbering is kept per origin branch, the session's.
        Dim ultimo = Escalar("SELECT MAX(CAST(nro_transferencia AS UNSIGNED)) FROM transferencia WHERE sucursal_origen = @p0", Conexion(), ClsVariablesSesion.Instancia.Sucursal.id)
        ' With no transfers from the branch, Escalar gives Nothing and numbering starts at 1;
        ' otherwise a maximum of 41 gives 42.
        Return If(ultimo Is Nothing, 0, CInt(ultimo)) + 1
    End Function

    ''' <summary>
    ''' The transfers sent between desde and hasta (whole days). sucursal_origen / sucursal_destino,
    ''' usuario_registro / usuario_recibio and caja_id filter when not 0 or Nothing; soloPendientes
    ''' keeps those not received; cargarLineas loads all their lines in one query. caja_id is the
    ''' register the transfer left from, or the one it goes to.
    ''' </summary>
    Public Shared Function FillListByFilter(conn As MySql.Data.MySqlClient.MySqlConnection, desde As Date, hasta As Date, sucursal_origen As Integer, sucursal_destino As Integer,
                                            usuario_registro As Integer?, usuario_recibio As Integer?, soloPendientes As Boolean, cargarLineas As Boolean,
                                            Optional caja_id As Integer = 0) As List(Of transferencia)
        ' The upper bound is the midnight after hasta, so every time on the last day is included:
        ' hasta at 15:30 on day d becomes 00:00 of day d+1. Adding a day to Date.MaxValue's day
        ' would overflow, so that case keeps MaxValue.
        Dim hastaFin = If(hasta.Date < Date.MaxValue.Date, hasta.Date.AddDays(1), Date.MaxValue)
        ' Each filter is written as (@pN = 0 OR ...) so that 0 switches it off. When
        ' soloPendientes (@p6) is true, only rows with usuario_recibio = 0 remain. @p7 matches a
        ' register either as destination or as the register of the operation behind proceso_id.
        ' Rows come newest first.
        Dim sql = "SELECT t.* FROM transferencia t WHERE t.fechahora_origen >= @p0 AND t.fechahora_origen < @p1 " &
                  "AND (@p2 = 0 OR t.sucursal_origen = @p2) AND (@p3 = 0 OR t.sucursal_destino = @p3) " &
                  "AND (@p4 = 0 OR t.usuario_registro = @p4) AND (@p5 = 0 OR t.usuario_recibio = @p5) " &
                  "AND (@p6 = 0 OR t.usuario_recibio = 0) " &
                  "AND (@p7 = 0 OR t.caja_destino_id = @p7 OR t.proceso_id IN (SELECT p.id FROM proceso p JOIN caja_operacion co ON co.id = p.caja_operacion_id WHERE co.caja_id = @p7)) " &
                  "ORDER BY t.fechahora_origen DESC"
        ' Nothing user filters become 0, which turns their conditions off; desde is cut to its
        ' day, so the range starts at midnight.
        Dim lst = Consulta(sql, conn, desde.Date, hastaFin, sucursal_origen, sucursal_destino, If(usuario_registro, 0), If(usuario_recibio, 0), soloPendientes, caja_id)
        If cargarLineas Then
            ' Fetches the lines of all returned transfers in one query instead of one query per
            ' transfer; each transfer then takes its own subset by transferencia_id.
            Dim lineas = transferencia_linea.FillListByTransferenciaIds(lst.Select(Function(t) t.id).ToList(), conn)
            For Each t In lst
                t.lst_TransferenciaLinea = lineas.FindAll(Function(l) l.transferencia_id = t.id)
                For Each l In t.lst_TransferenciaLinea
                    ' Points each line back at the transfer object already loaded in this list.
                    l.Transferencia = t
                Next
            Next
        End If
        Return lst
    End Function
End Class
