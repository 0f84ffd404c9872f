Imports MySql.Data.MySqlClient
Imports Newtonsoft.Json.Linq

''' <summary>A collection receipt: the client's instalments it collects (lines) and how it was paid.</summary>
Public Class recibo
    Inherits ClsEntidadBase(Of recibo)

    ''' <summary>"NNNN-NNNNNNNN": point of sale and number.</summary>
    Public Property nro_recibo As String
    Public Property fechahora As Date
    ''' <summary>The client's entidad id.</summary>
    Public Property cliente_id As Integer
    Public Property sucursal_id As Integer
    ''' <summary>The collector.</summary>
    Public Property usuario_id As Integer
    Public Property pto_vta_id As Integer
    ''' <summary>X or T.</summary>
    Public Property tipo As String
    Public Property tipo_recibo As String
    Public Property observaciones As String
    Public Property conciliado As Boolean
    ''' <summary>The id of the ANULACION RECIBO proceso; 0 while the receipt stands.</summary>
    Public Property anulado As Integer
    ''' <summary>
    ''' 0 means the receipt has no proceso. The SQL subqueries below require r.proceso_id &lt;&gt;
    ''' 0, so such a receipt never matches a devengamiento_proceso or libro_diario row.
    ''' </summary>
    Public Property proceso_id As Integer
    Public Property comunicacion_linea_id As Integer

    ''' <summary>Set by the rendición search; not stored.</summary>
    Public Property vTieneCuotasImpagas As Boolean
    Public Property npEsDeOtroUsuario As Boolean

    Public Sub FillByrecibo(id As Integer, conn As MySqlConnection)
        ' The Boolean result of Fill is discarded, so callers cannot tell whether a row was found.
        Fill(id, conn)
    End Sub

    Private _Cliente As cliente
    Public Property Cliente As cliente
        Get
            Return Navegar(_Cliente, cliente_id)
        End Get
        Set(value As cliente)
            _Cliente = value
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

    Private _PtoVta As pto_vta
    Public Property PtoVta As pto_vta
        Get
            Return Navegar(_PtoVta, pto_vta_id)
        End Get
        Set(value As pto_vta)
            _PtoVta = value
        End Set
    End Property

    Private _Sucursal As sucursal
    Public Property Sucursal As sucursal
        Get
            Return Navegar(_Sucursal, sucursal_id)
        End Get
        Set(value As sucursal)
            _Sucursal = value
        End Set
    End Property

    Private _Proceso As proceso
    Public Property Proceso As proceso
        Get
            Return Navegar(_Proceso, proceso_id)
        End Get
        Set(value As proceso)
            _Proceso = value
        End Set
    End Property

    Private _ProcesoAnulado As proceso
    Public Property ProcesoAnulado As proceso
        Get
            ' anulado is both the annulment flag and the key of the annulling proceso, as
            ' vEstaAnulado shows.
            Return Navegar(_ProcesoAnulado, anulado)
        End Get
        Set(value As proceso)
            _ProcesoAnulado = value
        End Set
    End Property

    Private _Comunicacion_linea As comunicacion_linea
    Public Property Comunicacion_linea As comunicacion_linea
        Get
            Return Navegar(_Comunicacion_linea, comunicacion_linea_id)
        End Get
        Set(value As comunicacion_linea)
            _Comunicacion_linea = value
        End Set
    End Property

    ''' <summary>The link of the receipt's proceso to a rendición, or Nothing while it is pending.</summary>
    Private _DevengamientoProceso As devengamiento_proceso
    ''' <summary>
    ''' The flag lets a Nothing result be cached too, so a receipt with no rendición is queried only
    ''' once.
    ''' </summary>
    Private _DevengamientoProcesoLeido As Boolean
    Public Property DevengamientoProceso As devengamiento_proceso
        Get
            If Not _DevengamientoProcesoLeido Then
                _DevengamientoProceso = devengamiento_proceso.FillByProceso(proceso_id, getConn)
                _DevengamientoProcesoLeido = True
            End If
            Return _DevengamientoProceso
        End Get
        Set(value As devengamiento_proceso)
            _DevengamientoProceso = value
            ' Assigning Nothing clears the flag, so the next read queries again by proceso_id.
            _DevengamientoProcesoLeido = value IsNot Nothing
        End Set
    End Property

    Private _lst_ReciboLinea As List(Of recibo_linea)
    Public Property lst_ReciboLinea As List(Of recibo_linea)
        Get
            Return Listar(_lst_ReciboLinea, "recibo_id")
        End Get
        Set(value As List(Of recibo_linea))
            _lst_ReciboLinea = value
        End Set
    End Property

    Private _lst_Pago As List(Of pago)
    Public Property lst_Pago As List(Of pago)
        Get
            Return Listar(_lst_Pago, "recibo_id")
        End Get
        Set(value As List(Of pago))
            _lst_Pago = value
        End Set
    End Property

    Private _lst_Comision_Devengada As List(Of comision_devengada)
    Public Property lst_Comision_Devengada As List(Of comision_devengada)
        Get
            If _lst_Comision_Devengada Is Nothing Then
                ' A receipt with proceso_id 0 gets an empty list and no query. That list is cached
                ' like a loaded one.
                _lst_Comision_Devengada = If(proceso_id = 0, New List(Of comision_devengada), comision_devengada.FillListByProceso(proceso_id, getConn))
            End If
            Return _lst_Comision_Devengada
        End Get
        Set(value As List(Of comision_devengada))
            _lst_Comision_Devengada = value
        End Set
    End Property

    Public ReadOnly Property v_total As Decimal
        Get
            ' This adds raw line importes with no currency conversion by each line's moneda_id. An
            ' empty receipt gives 0.
            Return lst_ReciboLinea.Sum(Function(l) l.importe)
        End Get
    End Property

    Public ReadOnly Property vEstaAnulado As Boolean
        Get
            Return anulado <> 0
        End Get
    End Property

    ''' <summary>True while none of the receipt's own entries were written and no rendición took it.</summary>
    Public ReadOnly Property vPendiente As Boolean
        Get
            ' AndAlso evaluates DevengamientoProceso first, so the proceso and its ledger lines
            ' are loaded only when no rendición link exists.
            Return DevengamientoProceso Is Nothing AndAlso (Proceso Is Nothing OrElse Proceso.lst_libro_diario.Count = 0)
        End Get
    End Property

    Public ReadOnly Property v_PrefijoTipoNro As String
        Get
            ' The replace removes the double space left by an empty tipo. For example, tipo "" and
            ' nro "0001-00000012" give "RC 0001-00000012", and tipo "X" with an empty number gives
            ' "RC X".
            Return ("RC " & tipo & " " & nro_recibo).Replace("  ", " ").Trim()
        End Get
    End Property

    Public ReadOnly Property vDetallePagos As String
        Get
            ' Amounts use the current culture's separators. For example, 1234.5 shows as 1,234.50
            ' where the comma groups thousands.
            Return String.Join(" - ", lst_Pago.Select(Function(p) p.vFormaPago & " " & Format(p.importe, "#,##0.00")))
        End Get
    End Property

    ''' <summary>The ids of the photos (PDF) attached to the receipt: adicional foto_id, one or a list.</summary>
    Public ReadOnly Property vLstComprobanteFotoId As List(Of Integer)
        Get
            Dim v = getAdicional("foto_id")
            ' For example, a missing key gives an empty list, [3,7] gives 3 and 7, and a single 5
            ' gives {5}.
            If v Is Nothing Then Return New List(Of Integer)
            If TypeOf v Is JArray Then Return CType(v, JArray).Select(Function(t) CInt(t)).ToList()
            Return New List(Of Integer) From {CInt(v)}
        End Get
    End Property

    ''' <summary>Who registered the receipt (its proceso's user); Usuario is its collector.</summary>
    Public ReadOnly Property vUsuarioNombre As String
        Get
            ' This goes through Proceso.Usuario, so it differs from vCobrador when someone other
            ' than the collector registered the receipt.
            Return Proceso.Usuario.ApeyNom
        End Get
    End Property

    Public ReadOnly Property vCobrador As String
        Get
            Return Usuario.ApeyNom
        End Get
    End Property

    Public ReadOnly Property vSucursalNombre As String
        Get
            Return Sucursal.nombre
        End Get
    End Property

    ''' <summary>True when another receipt of the same point of sale and type has this number.</summary>
    Public Function isExist() As Boolean
        ' id <> @p3 keeps a saved receipt from matching itself. Numbers compare as whole strings,
        ' so "0001-00000012" and "0001-12" are different.
        Return Escalar("SELECT 1 FROM recibo WHERE nro_recibo = @p0 AND pto_vta_id = @p1 AND tipo = @p2 AND id <> @p3 LIMIT 1",
                       getConn, nro_recibo, pto_vta_id, tipo, id) IsNot Nothing
    End Function

    ''' <summary>The next number for this receipt's point of sale and type.</summary>
    Public Function ReturnLastNro() As Integer
        ' The part after the last '-' is cast to a number and the maximum is taken. For example,
        ' 0003-00000040 and 0003-00000041 give 41 + 1 = 42. When Escalar returns Nothing the base
        ' is 0, giving 1.
        Return CInt(If(Escalar("SELECT MAX(CAST(SUBSTRING_INDEX(nro_recibo, '-', -1) AS UNSIGNED)) FROM recibo WHERE pto_vta_id = @p0 AND tipo = @p1",
                               getConn, pto_vta_id, tipo), 0)) + 1
    End Function

    ''' <summary>
    ''' Receipts dated desde..hasta of a client (0: any). todasSucursales False keeps those of
    ''' sucursal_id; usuario_id and pto_vta_id (0: any) narrow them; conciliado is "SI", "NO" or
    ''' "AMBOS"; incluirAnulados False drops annulled ones; soloPendientes keeps those no rendición
    ''' took, soloRendidos those one took.
    ''' </summary>
    Public Shared Function FillListByFilter(conn As MySqlConnection, desde As Date, hasta As Date, cliente_id As Integer, todasSucursales As Boolean,
                                            usuario_id As Integer, conciliado As String, incluirAnulados As Boolean, sucursal_id As Integer,
                                            soloPendientes As Boolean, pto_vta_id As Integer, soloRendidos As Boolean) As List(Of recibo)
        ' The upper bound is the day after hasta, so all of hasta's last day is included. (@p6 =
        ' 'SI') yields 1 or 0, so any value other than SI or AMBOS behaves like NO. With both
        ' soloPendientes and soloRendidos set, no row passes.
        Dim sql = "SELECT r.* FROM recibo r WHERE r.fechahora >= @p0 AND r.fechahora < DATE_ADD(@p1, INTERVAL 1 DAY) " &
                  "AND (@p2 = 0 OR r.cliente_id = @p2) AND (@p3 = 1 OR r.sucursal_id = @p4) AND (@p5 = 0 OR r.usuario_id = @p5) " &
                  "AND (@p6 = 'AMBOS' OR r.conciliado = (@p6 = 'SI')) AND (@p7 = 1 OR r.anulado = 0) AND (@p8 = 0 OR r.pto_vta_id = @p8) " &
                  "AND (@p9 = 0 OR NOT EXISTS (SELECT 1 FROM devengamiento_proceso dp WHERE dp.proceso_id = r.proceso_id AND r.proceso_id <> 0)) " &
                  "AND (@p10 = 0 OR EXISTS (SELECT 1 FROM devengamiento_proceso dp WHERE dp.proceso_id = r.proceso_id AND r.proceso_id <> 0)) " &
                  "ORDER BY r.fechahora, r.id"
        ' The argument order fixes the placeholders: todasSucursales is @p3 and sucursal_id is
        ' @p4. .Date drops the time, and a Nothing conciliado means AMBOS.
        Return Consulta(sql, conn, desde.Date, hasta.Date, cliente_id, todasSucursales, sucursal_id, usuario_id, If(conciliado, "AMBOS").ToUpper(),
                        incluirAnulados, pto_vta_id, soloPendientes, soloRendidos)
    End Function

    ''' <summary>
    ''' Receipts with none of their own entries written and no rendición yet, not annulled, of
    ''' those collectors, leaving out the ids already loaded; nroRecibo (when given), clients and
    ''' dates (MinValue: no limit) narrow them.
    ''' </summary>
    Public Shared Function FillListByPendientes(conn As MySqlConnection, nroRecibo As String, lstCobradorId As List(Of Integer), lstIdsExcluir As List(Of Integer),
                                                lstClienteId As List(Of Integer), desde As Date, hasta As Date) As List(Of recibo)
        ' Slots 0 to 2 are fixed, so the placeholders added by enLista start at @p3. In the SQL, a
        ' NULL @p1 or @p2 removes that date limit.
        Dim valores As New List(Of Object) From {If(nroRecibo, "").Trim(), FechaFiltro(desde), FechaFiltro(hasta)}
        Dim filtro As New Text.StringBuilder
        ' Each id gets its own placeholder, numbered by the current valores count, so values and
        ' markers stay aligned. A Nothing or empty list adds "1 = 0" (no rows) in IN mode and
        ' nothing in NOT IN mode.
        Dim enLista = Sub(columna As String, ids As List(Of Integer), negar As Boolean)
                          If ids Is Nothing OrElse ids.Count = 0 Then
                              If Not negar Then filtro.Append(" AND 1 = 0")
                              Return
                          End If
                          Dim marcas As New List(Of String)
                          For Each i In ids
                              marcas.Add("@p" & valores.Count)
                              valores.Add(i)
                          Next
                          filtro.Append(" AND " & columna & If(negar, " NOT IN (", " IN (") & String.Join(",", marcas) & ")")
                      End Sub
        ' The collector filter always applies, so a Nothing or empty collector list returns no
        ' receipts.
        enLista("r.usuario_id", lstCobradorId, False)
        If lstIdsExcluir IsNot Nothing AndAlso lstIdsExcluir.Count > 0 Then enLista("r.id", lstIdsExcluir, True)
        ' A Nothing client list means any client, while an empty non-Nothing list matches none.
        If lstClienteId IsNot Nothing Then enLista("r.cliente_id", lstClienteId, False)
        Dim sql = "SELECT r.* FROM recibo r WHERE r.anulado = 0 " &
                  "AND NOT EXISTS (SELECT 1 FROM devengamiento_proceso dp WHERE dp.proceso_id = r.proceso_id AND r.proceso_id <> 0) " &
                  "AND NOT EXISTS (SELECT 1 FROM libro_diario ld WHERE ld.proceso_id = r.proceso_id AND r.proceso_id <> 0) " &
                  "AND (@p0 = '' OR r.nro_recibo = @p0) " &
                  "AND (@p1 IS NULL OR r.fechahora >= @p1) AND (@p2 IS NULL OR r.fechahora < DATE_ADD(@p2, INTERVAL 1 DAY))" &
                  filtro.ToString() & " ORDER BY r.fechahora, r.id"
        ' For example, collectors {4,9}, exclusions {12} and no client list give values ["", d1,
        ' d2, 4, 9, 12] and the filter " AND r.usuario_id IN (@p3,@p4) AND r.id NOT IN (@p5)".
        Return Consulta(sql, conn, valores.ToArray())
    End Function
End Class
