Imports MySql.Data.MySqlClient

''' <summary>A cheque: own (PROPIO, drawn on one of our bank accounts) or third-party (TERCERO).</summary>
Public Class cheque
    Inherits ClsEntidadBase(Of cheque)

    Public Property nro_cheque As String
    Public Property importe As Decimal
    Public Property fecha_emision As Date
    Public Property vencimiento As Date
    Public Property banco_sucursal_cuenta_id As Integer
    Public Property paguese_a As String
    Public Property pertenece As String
    Public Property banco As String
    Public Property banco_id As Integer
    Public Property titular_cuenta As String
    Public Property e_cheq As Boolean
    Public Property rechazado As Date
    Public Property conciliacion_banco As Boolean

    Private _Banco_Sucursal_Cuenta As banco_sucursal_cuenta
    Public Property Banco_Sucursal_Cuenta As banco_sucursal_cuenta
        Get
            Return Navegar(_Banco_Sucursal_Cuenta, banco_sucursal_cuenta_id)
        End Get
        Set(value As banco_sucursal_cuenta)
            _Banco_Sucursal_Cuenta = value
        End Set
    End Property

    Private _lstChequeMovimiento As List(Of cheque_movimiento)
    Public Property lstChequeMovimiento As List(Of cheque_movimiento)
        Get
            Return Listar(_lstChequeMovimiento, "cheque_id")
        End Get
        Set(value As List(Of cheque_movimiento))
            _lstChequeMovimiento = value
        End Set
    End Property

    Private _form_config As formulario_configuracion
    Public Property form_config As formulario_configuracion
        Get
            If _form_config Is Nothing Then _form_config = New formulario_configuracion
            Return _form_config
        End Get
        Set(value As formulario_configuracion)
            _form_config = value
        End Set
    End Property

    ''' <summary>The bank of a third-party cheque, or a new empty one.</summary>
    Public Function BancoObj() As banco
        Dim b = If(banco_id = 0, Nothing, modEntities.banco.FillById(banco_id, getConn))
        Return If(b, New banco)
    End Function

    ''' <summary>The latest movement, or a new empty one.</summary>
    Public ReadOnly Property vUltimoMovimiento As cheque_movimiento
        Get
            Return If(lstChequeMovimiento.OrderBy(Function(x) x.fechahora).ThenBy(Function(x) x.id).LastOrDefault(), New cheque_movimiento)
        End Get
    End Property

    ''' <summary>The latest movement in the session's branch, or a new empty one.</summary>
    Public ReadOnly Property v_UltimoMovimientoSuc As cheque_movimiento
        Get
            Dim suc = ClsVariablesSesion.Instancia.Sucursal.id
            Return If(lstChequeMovimiento.Where(Function(x) x.sucursal_id = suc).OrderBy(Function(x) x.fechahora).ThenBy(Function(x) x.id).LastOrDefault(), New cheque_movimiento)
        End Get
    End Property

    ''' <summary>The latest INGRESO movement in the session's branch, or a new empty one.</summary>
    Public ReadOnly Property v_UltimoMovimientoSucIngreso As cheque_movimiento
        Get
            If id = 0 Then Return New cheque_movimiento
            Return If(cheque_movimiento.FillUltimo(id, ClsVariablesSesion.Instancia.Sucursal.id, "INGRESO", getConn), New cheque_movimiento)
        End Get
    End Property

    ''' <summary>The conciliado flag of the journal line that brought the cheque into the branch (True when there is none).</summary>
    Public ReadOnly Property vConciliado As Boolean
        Get
            Dim ld = v_UltimoMovimientoSucIngreso.libro_diario_id
            If ld = 0 Then Return True
            Dim v = Escalar("SELECT conciliado FROM libro_diario WHERE id = @p0", getConn, ld)
            Return v Is Nothing OrElse Convert.ToBoolean(v)
        End Get
    End Property

    ''' <summary>True when its latest movement is an income in the session's branch.</summary>
    Public ReadOnly Property vEnCartera As Boolean
        Get
            Return UltimoIngresoEnSucursal() IsNot Nothing
        End Get
    End Property

    ''' <summary>True when it is held in that cash register: latest movement an income, made in an operation of that caja.</summary>
    Public Function vEnCarteraCaja(caja_id As Integer) As Boolean
        Dim u = UltimoIngresoEnSucursal()
        If u Is Nothing OrElse u.caja_operacion_id = 0 Then Return False
        Dim c = Escalar("SELECT caja_id FROM caja_operacion WHERE id = @p0", getConn, u.caja_operacion_id)
        Return c IsNot Nothing AndAlso CInt(c) = caja_id
    End Function

    Private Function UltimoIngresoEnSucursal() As cheque_movimiento
        If id = 0 Then Return Nothing
        Dim u = cheque_movimiento.FillUltimo(id, 0, "", getConn)
        If u Is Nothing OrElse u.sucursal_id <> ClsVariablesSesion.Instancia.Sucursal.id Then Return Nothing
        Dim efecto = Escalar("SELECT efecto FROM movimiento_estado WHERE id = @p0", getConn, u.movimiento_estado_id)
        Return If(efecto IsNot Nothing AndAlso CStr(efecto) = "INGRESO", u, Nothing)
    End Function


    ''' <summary>True when an own cheque of that account already has that number.</summary>
    Public Shared Function nroRepetido(nro As String, banco_sucursal_cuenta_id As Integer) As Boolean
        Return Escalar("SELECT 1 FROM cheque WHERE pertenece = 'PROPIO' AND nro_cheque = @p0 AND banco_sucursal_cuenta_id = @p1 LIMIT 1",
                       Conexion(), If(nro, "").Trim, banco_sucursal_cuenta_id) IsNot Nothing
    End Function

    ''' <summary>The next free number of the account's own cheques (last number + 1).</summary>
    Public Shared Function ReturnLastNro(banco_sucursal_cuenta_id As Integer) As String
        Dim v = Escalar("SELECT MAX(CAST(nro_cheque AS UNSIGNED)) FROM cheque WHERE pertenece = 'PROPIO' AND banco_sucursal_cuenta_id = @p0",
                        Conexion(), banco_sucursal_cuenta_id)
        Return CStr(If(v Is Nothing, 0L, Convert.ToInt64(v)) + 1)
    End Function

    ' Cheques of an entidad: through their movements (entidad_id, or the client's pagos).
    Private Const SqlEntidad As String = "EXISTS (SELECT 1 FROM cheque_movimiento me WHERE me.cheque_id = cheque.id AND (me.entidad_id = @E OR me.pago_id IN " &
        "(SELECT p.id FROM pago p LEFT JOIN recibo r ON r.id = p.recibo_id LEFT JOIN factura f ON f.id = p.factura_id WHERE r.cliente_id = @E OR f.entidad_id = @E)))"

    ''' <summary>
    ''' Cheques with that number; 0, "" and Nothing mean no filter. rechazados: True only rejected, False only not
    ''' rejected. sucursal_id: with a movement in that branch.
    ''' </summary>
    Public Shared Function FillListByNro(numero As String, entidad_id As Integer, pertenece As String, rechazados As Boolean?, sucursal_id As Integer, banco_id As Integer) As List(Of cheque)
        Dim sql As New System.Text.StringBuilder("SELECT * FROM cheque WHERE nro_cheque = @p0")
        Dim valores As New List(Of Object) From {If(numero, "").Trim}
        If entidad_id <> 0 Then Agregar(sql, valores, SqlEntidad, entidad_id)
        If Not String.IsNullOrEmpty(pertenece) Then Agregar(sql, valores, "pertenece = @E", pertenece)
        If rechazados.HasValue Then sql.Append(If(rechazados.Value, " AND rechazado > '1900-01-01'", " AND rechazado <= '1900-01-01'"))
        If sucursal_id <> 0 Then Agregar(sql, valores, "EXISTS (SELECT 1 FROM cheque_movimiento ms WHERE ms.cheque_id = cheque.id AND ms.sucursal_id = @E)", sucursal_id)
        If banco_id <> 0 Then Agregar(sql, valores, "banco_id = @E", banco_id)
        Return Consulta(sql.ToString, Conexion(), valores.ToArray)
    End Function

    ''' <summary>
    ''' Cheques by dates (vencimiento when porVencimiento, else fecha_emision), owner, supplier, client, rejection,
    ''' account, text (number, bank, holder), being held (latest movement an income in the session's branch, and in
    ''' that caja when caja_id is not 0) and bank reconciliation. 0, "", Nothing and MinValue/MaxValue mean no filter.
    ''' </summary>
    Public Shared Function FillListByFiltros(desde As Date, hasta As Date, porVencimiento As Boolean, pertenece As String, proveedor_id As Integer,
                                             cliente_id As Integer, rechazados As Boolean?, sinUso As Integer, banco_sucursal_cuenta_id As Integer,
                                             texto As String, enCartera As Boolean?, concBanco As Boolean?, caja_id As Integer, sinUso2 As Boolean) As List(Of cheque)
        Dim sql As New System.Text.StringBuilder("SELECT * FROM cheque WHERE 1 = 1")
        Dim valores As New List(Of Object)
        Dim campoFecha = If(porVencimiento, "vencimiento", "fecha_emision")
        If desde > #1/1/1753# Then Agregar(sql, valores, campoFecha & " >= @E", desde.Date)
        If hasta < #1/1/9999# AndAlso hasta > #1/1/1753# Then Agregar(sql, valores, campoFecha & " < @E", hasta.Date.AddDays(1))
        If Not String.IsNullOrEmpty(pertenece) Then Agregar(sql, valores, "pertenece = @E", pertenece)
        If proveedor_id <> 0 Then
            Agregar(sql, valores, "EXISTS (SELECT 1 FROM cheque_movimiento mp WHERE mp.cheque_id = cheque.id AND (mp.entidad_id = @E OR mp.pago_prov_id IN " &
                    "(SELECT pp.id FROM pago_prov pp JOIN orden_pago op ON op.id = pp.orden_pago_id WHERE op.proveedor_id = @E)))", proveedor_id)
        End If
        If cliente_id <> 0 Then Agregar(sql, valores, SqlEntidad, cliente_id)
        If rechazados.HasValue Then sql.Append(If(rechazados.Value, " AND rechazado > '1900-01-01'", " AND rechazado <= '1900-01-01'"))
        If banco_sucursal_cuenta_id <> 0 Then Agregar(sql, valores, "banco_sucursal_cuenta_id = @E", banco_sucursal_cuenta_id)
        If Not String.IsNullOrWhiteSpace(texto) Then
            Agregar(sql, valores, "(nro_cheque LIKE @E OR banco LIKE @E OR titular_cuenta LIKE @E OR paguese_a LIKE @E)", "%" & texto.Trim & "%")
        End If
        If concBanco.HasValue Then Agregar(sql, valores, "conciliacion_banco = @E", concBanco.Value)
        If enCartera.HasValue Then
            ' The latest movement (by date, then id) is an income made in the branch (and caja).
            Dim ultimo = "(SELECT mc.id FROM cheque_movimiento mc WHERE mc.cheque_id = cheque.id ORDER BY mc.fechahora DESC, mc.id DESC LIMIT 1)"
            Dim cond = "EXISTS (SELECT 1 FROM cheque_movimiento mu JOIN movimiento_estado eu ON eu.id = mu.movimiento_estado_id WHERE mu.id = " & ultimo &
                       " AND eu.efecto = 'INGRESO' AND mu.sucursal_id = @E"
            valores.Add(ClsVariablesSesion.Instancia.Sucursal.id)
            cond = cond.Replace("@E", "@p" & (valores.Count - 1))
            If caja_id <> 0 Then
                valores.Add(caja_id)
                cond &= " AND mu.caja_operacion_id IN (SELECT co.id FROM caja_operacion co WHERE co.caja_id = @p" & (valores.Count - 1) & ")"
            End If
            cond &= ")"
            sql.Append(If(enCartera.Value, " AND ", " AND NOT ") & cond)
        End If
        sql.Append(" ORDER BY " & campoFecha & ", id")
        Return Consulta(sql.ToString, Conexion(), valores.ToArray)
    End Function

    ''' <summary>Appends " AND condicion", its marker @E standing for the value added as the next @pN.</summary>
    Private Shared Sub Agregar(sql As System.Text.StringBuilder, valores As List(Of Object), condicion As String, valor As Object)
        valores.Add(valor)
        sql.Append(" AND " & condicion.Replace("@E", "@p" & (valores.Count - 1)))
    End Sub

    ''' <summary>Loads in bulk the movements of the cheques, with their states and journal lines.</summary>
    Public Shared Sub CargarRelaciones(lista As List(Of cheque), conn As MySqlConnection)
        If lista Is Nothing OrElse lista.Count = 0 Then Return
        Dim movs = cheque_movimiento.FillListByChequeIds(lista.Select(Function(x) x.id).Distinct.ToList, conn)
        Dim estados = movimiento_estado.FillListByIds(movs.Select(Function(x) x.movimiento_estado_id).Distinct.ToList, conn)
        Dim lineas = libro_diario.FillListByIds(movs.Where(Function(x) x.libro_diario_id > 0).Select(Function(x) x.libro_diario_id).Distinct.ToList, conn)
        For Each m In movs
            Dim mm = m
            Dim e = estados.Find(Function(x) x.id = mm.movimiento_estado_id)
            If e IsNot Nothing Then mm.Movimiento_estado = e
            Dim l = lineas.Find(Function(x) x.id = mm.libro_diario_id)
            If l IsNot Nothing Then mm.LibroDiario = l
        Next
        For Each c In lista
            Dim cc = c
            cc.lstChequeMovimiento = movs.FindAll(Function(x) x.cheque_id = cc.id)
            For Each m In cc.lstChequeMovimiento
                m.Cheque = cc
            Next
        Next
    End Sub
End Class
