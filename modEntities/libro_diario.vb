Imports MySql.Data.MySqlClient

''' <summary>A line of the journal: one side of an accounting entry (asiento) of a proceso.</summary>
Public Class libro_diario
    Inherits ClsEntidadBase(Of libro_diario)

    Public Property cuenta_id As Integer
    Public Property entidad_id As Integer
    Public Property debe As Decimal
    Public Property haber As Decimal
    Public Property proceso_id As Integer
    Public Property vencimiento As Date
    Public Property cuota As Integer
    Public Property cuotas As Integer
    Public Property conciliado As Boolean
    Public Property reg_real As Boolean
    Public Property sucursal_id As Integer
    Public Property moneda_id As Integer
    Public Property comprobante As String
    Public Shadows Property fechahora As DateTime
    Public Property factura_id As Integer
    Public Property nro_cuota As Integer
    Private _grupo_cuenta_id As Integer
    ''' <summary>The account a grouped query groups the row under; a plain row's own account.</summary>
    Public Property grupo_cuenta_id As Integer
        Get
            Return If(_grupo_cuenta_id = 0, cuenta_id, _grupo_cuenta_id)
        End Get
        Set(value As Integer)
            _grupo_cuenta_id = value
        End Set
    End Property
    ''' <summary>The ids of the rows an aggregated query summed, comma separated.</summary>
    Public Property group_concat_id As String

    Public Sub New()
    End Sub

    Public Sub New(cuenta_id As Integer, debe As Decimal, haber As Decimal, conciliado As Boolean, vencimiento As Date,
                   proceso_id As Integer, entidad_id As Integer, moneda_id As Integer, reg_real As Boolean,
                   Optional comprobante As String = "", Optional cuota As Integer = 0, Optional cuotas As Integer = 0)
        Me.cuenta_id = cuenta_id
        Me.debe = debe
        Me.haber = haber
        Me.conciliado = conciliado
        Me.vencimiento = vencimiento
        Me.proceso_id = proceso_id
        Me.entidad_id = entidad_id
        Me.moneda_id = moneda_id
        Me.reg_real = reg_real
        Me.comprobante = If(comprobante, "")
        Me.cuota = cuota
        Me.cuotas = cuotas
        ' Callers that do not name a branch post in the session's.
        If ClsVariablesSesion.Instancia IsNot Nothing AndAlso ClsVariablesSesion.Instancia.Sucursal IsNot Nothing Then
            sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
        End If
    End Sub

    ''' <summary>The form that names the branch (ClsOperacionMoneda).</summary>
    Public Sub New(cuenta_id As Integer, debe As Decimal, haber As Decimal, conciliado As Boolean, vencimiento As Date,
                   proceso_id As Integer, entidad_id As Integer, moneda_id As Integer, sucursal_id As Integer, reg_real As Boolean,
                   comprobante As String, cuota As Integer)
        Me.New(cuenta_id, debe, haber, conciliado, vencimiento, proceso_id, entidad_id, moneda_id, reg_real, comprobante, cuota)
        Me.sucursal_id = sucursal_id
    End Sub

#Region "Navegación"
    Private _Cuenta As cuenta
    Public Property Cuenta As cuenta
        Get
            Return Navegar(_Cuenta, cuenta_id)
        End Get
        Set(value As cuenta)
            _Cuenta = value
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

    Private _Moneda As moneda
    Public Property Moneda As moneda
        Get
            Return Navegar(_Moneda, moneda_id)
        End Get
        Set(value As moneda)
            _Moneda = value
        End Set
    End Property

    Private _Entidad As entidad
    Public Property Entidad As entidad
        Get
            Return Navegar(_Entidad, entidad_id)
        End Get
        Set(value As entidad)
            _Entidad = value
        End Set
    End Property

    Private _Banco_Conciliacion As banco_conciliacion
    ''' <summary>The reconciliation row of this line (by libro_diario_id), or an empty one.</summary>
    Public Property Banco_Conciliacion As banco_conciliacion
        Get
            If _Banco_Conciliacion Is Nothing Then
                Dim l As List(Of banco_conciliacion) = Nothing
                _Banco_Conciliacion = If(Listar(l, "libro_diario_id").FirstOrDefault(), New banco_conciliacion)
            End If
            Return _Banco_Conciliacion
        End Get
        Set(value As banco_conciliacion)
            _Banco_Conciliacion = value
        End Set
    End Property

    Private _ChequeMovimiento As cheque_movimiento
    ''' <summary>The cheque movement that points at this line, or an empty one.</summary>
    Public Property ChequeMovimiento As cheque_movimiento
        Get
            If _ChequeMovimiento Is Nothing Then
                Dim l As List(Of cheque_movimiento) = Nothing
                _ChequeMovimiento = If(Listar(l, "libro_diario_id").FirstOrDefault(), New cheque_movimiento)
            End If
            Return _ChequeMovimiento
        End Get
        Set(value As cheque_movimiento)
            _ChequeMovimiento = value
        End Set
    End Property

    Private _Libro_Iva_Linea As libro_iva_linea
    Public Property Libro_Iva_Linea As libro_iva_linea
        Get
            If _Libro_Iva_Linea Is Nothing Then
                Dim l As List(Of libro_iva_linea) = Nothing
                _Libro_Iva_Linea = If(Listar(l, "libro_diario_id").FirstOrDefault(), New libro_iva_linea)
            End If
            Return _Libro_Iva_Linea
        End Get
        Set(value As libro_iva_linea)
            _Libro_Iva_Linea = value
        End Set
    End Property
#End Region

#Region "Valores y visualización"
    ''' <summary>The line's balance, debe minus haber.</summary>
    Public ReadOnly Property v_Importe As Decimal
        Get
            Return debe - haber
        End Get
    End Property

    ''' <summary>The creditor balance, haber minus debe.</summary>
    Public ReadOnly Property v_ImporteAcreedor As Decimal
        Get
            Return haber - debe
        End Get
    End Property

    Public Property v_Seleccionado As Boolean
    Public Property v_imputa As Decimal
    Public Property vImporteModificado As Decimal
    Public Property npVencimiento As Date = #1/1/1900#
    Public Property npInteres As Decimal
    Public Property npObservacion As String = ""

    ''' <summary>An instalment still owed: its balance is not zero.</summary>
    Public ReadOnly Property vEstaImpaga As Boolean
        Get
            Return Math.Round(debe - haber, 2) <> 0
        End Get
    End Property

    Public ReadOnly Property cuota_cuotas As String
        Get
            Return cuota & "/" & cuotas
        End Get
    End Property

    Public ReadOnly Property Cuenta_Descripcion As String
        Get
            Return Cuenta.descripcion
        End Get
    End Property

    Public ReadOnly Property vProcesoCat As String
        Get
            Return Proceso.v_CategoriaNombre
        End Get
    End Property

    Public ReadOnly Property vFechaComprobante As Date
        Get
            Return Proceso.fecha_operacion
        End Get
    End Property

    Public ReadOnly Property vVencimientoComprobante As Date
        Get
            Return vencimiento
        End Get
    End Property

    Public ReadOnly Property vEntidadAyN As String
        Get
            Return Entidad.AyN
        End Get
    End Property

    Public ReadOnly Property vSimboloMonedaBase As String
        Get
            Return CStr(If(Escalar("SELECT COALESCE(b.simbolo, m.simbolo) FROM moneda m LEFT JOIN moneda b ON b.id = m.moneda_base_id WHERE m.id = @p0",
                                   getConn, moneda_id), ""))
        End Get
    End Property

    Public ReadOnly Property v_EmpresaSucursal As String
        Get
            Return CStr(If(Escalar("SELECT CONCAT(COALESCE(e.razonsocial, ''), ' - ', s.nombre) FROM sucursal s LEFT JOIN empresa e ON e.id = s.empresa_id WHERE s.id = @p0",
                                   getConn, sucursal_id), ""))
        End Get
    End Property

    ''' <summary>Sort key of an instalment: its due date as yyyyMMdd, then its cuota.</summary>
    Public Function GetOrden() As Integer
        Return CInt(vencimiento.ToString("yyyyMMdd"))
    End Function

    Public Property vPagoCuentaIdAdic As Integer
        Get
            Return CInt(If(getAdicional("pago_cuenta_id"), 0))
        End Get
        Set(value As Integer)
            setAdicional("pago_cuenta_id", value)
        End Set
    End Property
#End Region

    Public Sub FillBylibro_diario(id As Integer, conn As MySqlConnection)
        Fill(id, conn)
    End Sub

    Public Shared Function FillListByProceso(proceso_id As Integer, conn As MySqlConnection) As List(Of libro_diario)
        Return Consulta("SELECT * FROM libro_diario WHERE proceso_id = @p0 ORDER BY id", conn, proceso_id)
    End Function

#Region "Asientos"
    ''' <summary>A line written with no fechahora takes the time it is written.</summary>
    Public Overrides Function Insert(conn As MySqlConnection, trn As MySqlTransaction) As Integer
        If fechahora <= #1/1/1900# Then fechahora = ClsMain.FechaHora
        Return MyBase.Insert(conn, trn)
    End Function

    ''' <summary>
    ''' Posts an entry: refuses it unless debe and haber add up the same in each currency, then
    ''' deletes the lines marked "D", inserts the new ones and updates the saved ones, setting
    ''' each line's id.
    ''' </summary>
    Public Shared Sub AsientoContable(lista As List(Of libro_diario), conn As MySqlConnection, trn As MySqlTransaction)
        ValidarBalanceo(lista)
        For Each l In lista
            If l.EstadoFila = "D"c Then
                l.Delete(conn, trn)
            Else
                l.InsertUpdate(conn, trn)
            End If
        Next
    End Sub

    Public Shared Sub AsientoContableTodo(lista As List(Of libro_diario), conn As MySqlConnection, trn As MySqlTransaction)
        AsientoContable(lista, conn, trn)
    End Sub

    ''' <summary>
    ''' Rewrites an entry already saved. With actualizar False its saved lines are written again as
    ''' new lines; with eliminarAnteriores the saved lines of its processes that are not in the list
    ''' are deleted.
    ''' </summary>
    Public Shared Sub AsientoContableTodo(lista As List(Of libro_diario), actualizar As Boolean, eliminarAnteriores As Boolean, conn As MySqlConnection, trn As MySqlTransaction)
        ValidarBalanceo(lista)
        If eliminarAnteriores Then
            Dim valores As New List(Of Object)
            Dim procesos = Marcas(valores, lista.Select(Function(l) l.proceso_id).Where(Function(x) x > 0).Distinct())
            Dim ids = lista.Where(Function(l) l.id > 0 AndAlso actualizar).Select(Function(l) l.id).ToList()
            If procesos <> "" Then
                Ejecutar("DELETE FROM libro_diario WHERE proceso_id IN (" & procesos & ")" &
                         If(ids.Count > 0, " AND id NOT IN (" & Marcas(valores, ids) & ")", ""), conn, trn, valores.ToArray())
            End If
        End If
        For Each l In lista
            If Not actualizar AndAlso l.EstadoFila <> "D"c Then l.id = 0
            If l.EstadoFila = "D"c Then
                l.Delete(conn, trn)
            Else
                l.InsertUpdate(conn, trn)
            End If
        Next
    End Sub

    Private Shared Sub ValidarBalanceo(lista As List(Of libro_diario))
        If lista Is Nothing Then Throw New ArgumentNullException(NameOf(lista))
        For Each g In lista.Where(Function(l) l.EstadoFila <> "D"c).GroupBy(Function(l) l.moneda_id)
            Dim debe = g.Sum(Function(l) Math.Round(l.debe, 2))
            Dim haber = g.Sum(Function(l) Math.Round(l.haber, 2))
            If Math.Abs(debe - haber) > 0.01D Then
                Throw New Exception(String.Format("El asiento contable no balancea: debe {0:N2}, haber {1:N2}.", debe, haber))
            End If
        Next
    End Sub
#End Region

#Region "Saldos"
    ''' <summary>
    ''' The balance (debe - haber) of an account, in its own currency, before fecha (all dates when
    ''' fecha is empty). pendientes True counts only conciliado lines; otherwise conciliado filters
    ''' when given. The lines in lst are left out.
    ''' </summary>
    Public Shared Function getSaldoAFecha(conn As MySqlConnection, cuenta_id As Integer, Optional fecha As Date = Nothing,
                                          Optional pendientes As Boolean = False, Optional entidad_id As Integer = 0,
                                          Optional conciliado As Boolean? = Nothing, Optional lst_sucursal_ids As List(Of Integer) = Nothing,
                                          Optional lst As List(Of libro_diario) = Nothing) As Decimal
        Dim filtro As Boolean? = If(pendientes, True, conciliado)
        Dim valores As New List(Of Object) From {cuenta_id}
        Dim sql = "SELECT COALESCE(SUM(ld.debe - ld.haber), 0) FROM libro_diario ld LEFT JOIN cuenta c ON c.id = ld.cuenta_id" &
                  " WHERE ld.cuenta_id = @p0 AND ld.moneda_id = IF(COALESCE(c.moneda_id, 0) = 0, 1, c.moneda_id)"
        If fecha > #1/1/1900# Then sql &= " AND ld.vencimiento < " & Marca(valores, fecha)
        If entidad_id <> 0 Then sql &= " AND ld.entidad_id = " & Marca(valores, entidad_id)
        If filtro.HasValue Then sql &= " AND ld.conciliado = " & Marca(valores, filtro.Value)
        If lst_sucursal_ids IsNot Nothing AndAlso lst_sucursal_ids.Count > 0 Then sql &= " AND ld.sucursal_id IN (" & Marcas(valores, lst_sucursal_ids) & ")"
        If lst IsNot Nothing AndAlso lst.Any(Function(l) l.id > 0) Then sql &= " AND ld.id NOT IN (" & Marcas(valores, lst.Where(Function(l) l.id > 0).Select(Function(l) l.id)) & ")"
        Return CDec(Escalar(sql, conn, valores.ToArray()))
    End Function

    ''' <summary>
    ''' The balance of an account up to a date of its processes, filtered as getSaldoAFecha, by
    ''' entidad (0 all) and by the caja of the processes' caja_operacion (Nothing all).
    ''' </summary>
    Public Shared Function getSaldoAFechaProceso(conn As MySqlConnection, cuenta_id As Integer, fecha As Date, pendientes As Boolean,
                                                 entidad_id As Integer, conciliado As Boolean?, caja_id As Integer?) As Decimal
        Dim filtro As Boolean? = If(pendientes, True, conciliado)
        Dim valores As New List(Of Object) From {cuenta_id}
        Dim sql = "SELECT COALESCE(SUM(ld.debe - ld.haber), 0) FROM libro_diario ld JOIN proceso p ON p.id = ld.proceso_id" &
                  " LEFT JOIN caja_operacion co ON co.id = p.caja_operacion_id LEFT JOIN cuenta c ON c.id = ld.cuenta_id" &
                  " WHERE ld.cuenta_id = @p0 AND ld.moneda_id = IF(COALESCE(c.moneda_id, 0) = 0, 1, c.moneda_id)"
        If fecha > #1/1/1900# Then sql &= " AND p.fechahora <= " & Marca(valores, fecha)
        If entidad_id <> 0 Then sql &= " AND ld.entidad_id = " & Marca(valores, entidad_id)
        If filtro.HasValue Then sql &= " AND ld.conciliado = " & Marca(valores, filtro.Value)
        If caja_id.HasValue Then sql &= " AND COALESCE(co.caja_id, 0) = " & Marca(valores, caja_id.Value)
        Return CDec(Escalar(sql, conn, valores.ToArray()))
    End Function

    ''' <summary>The balance (debe - haber) of an account in a branch and currency.</summary>
    Public Shared Function SumatoriaCuenta(cuenta_id As Integer, sucursal_id As Integer, moneda_id As Integer) As Decimal
        Return CDec(Escalar("SELECT COALESCE(SUM(debe - haber), 0) FROM libro_diario WHERE cuenta_id = @p0 AND sucursal_id = @p1 AND moneda_id = @p2",
                            Conexion(), cuenta_id, sucursal_id, moneda_id))
    End Function

    ''' <summary>
    ''' One row per cash account (accounts of EFECTIVO and METAL payment methods) with its debe and
    ''' haber totals in the account's currency, in the branch (0 = the session's), and in one caja
    ''' when caja_id is given (through the processes' caja_operacion).
    ''' </summary>
    Public Shared Function FillListSaldosEfectivo(conn As MySqlConnection, Optional sucursal_id As Integer = 0, Optional caja_id As Integer? = Nothing) As List(Of libro_diario)
        If sucursal_id = 0 AndAlso ClsVariablesSesion.Instancia IsNot Nothing AndAlso ClsVariablesSesion.Instancia.Sucursal IsNot Nothing Then
            sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
        End If
        Dim valores As New List(Of Object) From {sucursal_id}
        Dim filtroCaja = ""
        If caja_id.HasValue Then filtroCaja = " AND COALESCE(co.caja_id, 0) = " & Marca(valores, caja_id.Value)
        Dim sql = "SELECT c.id AS cuenta_id, IF(c.moneda_id = 0, 1, c.moneda_id) AS moneda_id, @p0 AS sucursal_id," &
                  " COALESCE(SUM(s.debe), 0) AS debe, COALESCE(SUM(s.haber), 0) AS haber" &
                  " FROM cuenta c LEFT JOIN (SELECT ld.cuenta_id, ld.moneda_id, ld.debe, ld.haber FROM libro_diario ld" &
                  " LEFT JOIN proceso p ON p.id = ld.proceso_id LEFT JOIN caja_operacion co ON co.id = p.caja_operacion_id" &
                  " WHERE ld.sucursal_id = @p0" & filtroCaja & ") s ON s.cuenta_id = c.id AND s.moneda_id = IF(c.moneda_id = 0, 1, c.moneda_id)" &
                  " WHERE c.id IN (SELECT cuenta_id FROM forma_pago WHERE tipo IN ('EFECTIVO', 'METAL'))" &
                  " GROUP BY c.id, c.moneda_id ORDER BY c.id"
        Return Consulta(sql, conn, valores.ToArray())
    End Function

    ''' <summary>The reconciled (conciliado) debe and haber totals of each account in its own currency.</summary>
    Public Shared Function FillListSaldosConciliadoBancos(conn As MySqlConnection) As List(Of libro_diario)
        Return Consulta("SELECT ld.cuenta_id, ld.moneda_id, SUM(ld.debe) AS debe, SUM(ld.haber) AS haber FROM libro_diario ld" &
                        " JOIN cuenta c ON c.id = ld.cuenta_id WHERE ld.conciliado = 1 AND ld.moneda_id = IF(c.moneda_id = 0, 1, c.moneda_id)" &
                        " GROUP BY ld.cuenta_id, ld.moneda_id", conn)
    End Function
#End Region

#Region "Cuentas corrientes"
    ''' <summary>
    ''' A client's instalments (lines with cuota > 0), one row per comprobante, cuota and currency
    ''' (and account when agrupar), with debe and haber summed, the ids of the summed lines in
    ''' group_concat_id, the invoice of the comprobante (factura_id) and nro_cuota. Filters: lines left
    ''' out by id, accounts (ids separated by commas), branches, conciliado, due up to hasta,
    ''' comprobantes (or the invoice numbers they carry), one account, only due ones; soloImpagas
    ''' keeps the rows whose balance is not zero.
    ''' </summary>
    Public Shared Function FillListByCuotasCliente(conn As MySqlConnection, entidad_id As Integer, lstIdsExcluir As List(Of Integer),
                                                   agrupar As Boolean, cuentas As String, lstSucursales As List(Of sucursal),
                                                   conciliados As Boolean?, hasta As Date?, lstComprobantes As List(Of String),
                                                   cuenta_id As Integer, soloVencidas As Boolean, soloImpagas As Boolean) As List(Of libro_diario)
        Dim valores As New List(Of Object) From {entidad_id}
        Dim sql = "SELECT MIN(id) AS id, " & If(agrupar, "cuenta_id", "MIN(cuenta_id) AS cuenta_id") & ", entidad_id, comprobante, cuota," &
                  " MAX(cuotas) AS cuotas, MIN(vencimiento) AS vencimiento, moneda_id, MIN(sucursal_id) AS sucursal_id, MIN(proceso_id) AS proceso_id," &
                  " MIN(conciliado) AS conciliado, MIN(fechahora) AS fechahora, " & If(agrupar, "cuenta_id", "MIN(cuenta_id)") & " AS grupo_cuenta_id," &
                  " SUM(debe) AS debe, SUM(haber) AS haber, GROUP_CONCAT(id ORDER BY id) AS group_concat_id, MIN(nro_cuota) AS nro_cuota," &
                  " (SELECT MAX(f.id) FROM factura f WHERE f.entidad_id = libro_diario.entidad_id AND TRIM(CONCAT(f.tipo, ' ', f.nro_factura)) = libro_diario.comprobante) AS factura_id" &
                  " FROM libro_diario WHERE entidad_id = @p0 AND cuota > 0"
        If lstIdsExcluir IsNot Nothing AndAlso lstIdsExcluir.Count > 0 Then sql &= " AND id NOT IN (" & Marcas(valores, lstIdsExcluir) & ")"
        If Not String.IsNullOrWhiteSpace(cuentas) Then sql &= " AND cuenta_id IN (" & Marcas(valores, IdsDeTexto(cuentas)) & ")"
        If lstSucursales IsNot Nothing AndAlso lstSucursales.Count > 0 Then sql &= " AND sucursal_id IN (" & Marcas(valores, lstSucursales.Select(Function(s) s.id)) & ")"
        If conciliados.HasValue Then sql &= " AND conciliado = " & Marca(valores, conciliados.Value)
        If hasta.HasValue AndAlso hasta.Value > #1/1/1900# Then sql &= " AND vencimiento <= " & Marca(valores, hasta.Value)
        If lstComprobantes IsNot Nothing AndAlso lstComprobantes.Count > 0 Then
            Dim marcasComprobantes = Marcas(valores, lstComprobantes)
            sql &= " AND (comprobante IN (" & marcasComprobantes & ") OR comprobante IN (SELECT TRIM(CONCAT(tipo, ' ', nro_factura)) FROM factura WHERE nro_factura IN (" & marcasComprobantes & ")))"
        End If
        If cuenta_id <> 0 Then sql &= " AND cuenta_id = " & Marca(valores, cuenta_id)
        If soloVencidas Then sql &= " AND vencimiento < " & Marca(valores, ClsMain.FechaHoy)
        sql &= " GROUP BY entidad_id, comprobante, cuota, moneda_id" & If(agrupar, ", cuenta_id", "")
        If soloImpagas Then sql &= " HAVING ROUND(SUM(debe) - SUM(haber), 2) <> 0"
        sql &= " ORDER BY MIN(vencimiento), comprobante, cuota"
        Return Consulta(sql, conn, valores.ToArray())
    End Function

    ''' <summary>
    ''' A supplier's open payables on the given accounts (ids separated by commas), due up to hasta:
    ''' one row per account, comprobante, cuota and currency whose creditor balance is not zero.
    ''' </summary>
    Public Shared Function FillDeudaProvEnFechaCuentas(P As proveedor, hasta As Date, cuentas As String) As List(Of libro_diario)
        Dim valores As New List(Of Object) From {P.entidad_id, hasta}
        Dim ids = IdsDeTexto(cuentas)
        If ids.Count = 0 Then Return New List(Of libro_diario)
        Dim sql = "SELECT MIN(id) AS id, cuenta_id, entidad_id, comprobante, cuota, MAX(cuotas) AS cuotas, MIN(vencimiento) AS vencimiento," &
                  " moneda_id, MIN(sucursal_id) AS sucursal_id, MIN(proceso_id) AS proceso_id, MIN(conciliado) AS conciliado," &
                  " SUM(debe) AS debe, SUM(haber) AS haber, GROUP_CONCAT(id ORDER BY id) AS group_concat_id" &
                  " FROM libro_diario WHERE entidad_id = @p0 AND vencimiento <= @p1 AND cuenta_id IN (" & Marcas(valores, ids) & ")" &
                  " GROUP BY cuenta_id, entidad_id, comprobante, cuota, moneda_id HAVING ROUND(SUM(haber) - SUM(debe), 2) <> 0" &
                  " ORDER BY MIN(vencimiento), comprobante, cuota"
        Return Consulta(sql, Conexion(), valores.ToArray())
    End Function

    ''' <summary>A supplier's balance on the given accounts: one row with the debe and haber totals.</summary>
    Public Shared Function FillSaldosProvEnFechaCuentas(P As proveedor, cuentas As String) As List(Of libro_diario)
        Dim valores As New List(Of Object) From {P.entidad_id}
        Dim ids = IdsDeTexto(cuentas)
        If ids.Count = 0 Then ids.Add(0)
        Dim sql = "SELECT @p0 AS entidad_id, COALESCE(SUM(debe), 0) AS debe, COALESCE(SUM(haber), 0) AS haber" &
                  " FROM libro_diario WHERE entidad_id = @p0 AND cuenta_id IN (" & Marcas(valores, ids) & ")"
        Return Consulta(sql, Conexion(), valores.ToArray())
    End Function
#End Region

#Region "IVA compras"
    Private Const CuentasIvaCompra As String = "SELECT cuenta_id FROM impuesto WHERE grupo = 'IVA' AND tipo = 'CREDITO'"

    ''' <summary>
    ''' The purchase VAT lines (accounts of the IVA CREDITO taxes) dated from desde to hasta;
    ''' pendientes keeps those not yet in the VAT book, soloConciliados the conciliado ones.
    ''' </summary>
    Public Shared Function FillListIvaCompra(conn As MySqlConnection, desde As Date, hasta As Date, pendientes As Boolean, Optional soloConciliados As Boolean = False) As List(Of libro_diario)
        Dim sql = "SELECT * FROM libro_diario WHERE cuenta_id IN (" & CuentasIvaCompra & ") AND vencimiento >= @p0 AND vencimiento <= @p1"
        If pendientes Then sql &= " AND id NOT IN (SELECT libro_diario_id FROM libro_iva_linea)"
        If soloConciliados Then sql &= " AND conciliado = 1"
        Return Consulta(sql & " ORDER BY vencimiento, id", conn, desde, hasta)
    End Function

    ''' <summary>The purchase VAT not yet in the VAT book, dated before fecha.</summary>
    Public Shared Function getIvaCompraPendienteAFecha(conn As MySqlConnection, fecha As Date) As Decimal
        Return CDec(Escalar("SELECT COALESCE(SUM(debe - haber), 0) FROM libro_diario WHERE cuenta_id IN (" & CuentasIvaCompra & ")" &
                            " AND vencimiento < @p0 AND id NOT IN (SELECT libro_diario_id FROM libro_iva_linea)", conn, fecha))
    End Function

    ''' <summary>The lines of those processes apart from the purchase VAT ones (conIva keeps them too).</summary>
    Public Shared Function FillListNetoLibroCompras(conn As MySqlConnection, procesoIds As List(Of Integer), conIva As Boolean) As List(Of libro_diario)
        If procesoIds Is Nothing OrElse procesoIds.Count = 0 Then Return New List(Of libro_diario)
        Dim valores As New List(Of Object)
        Dim sql = "SELECT * FROM libro_diario WHERE proceso_id IN (" & Marcas(valores, procesoIds) & ")"
        ' The net is the debit side: the payable's credit is not part of it.
        If Not conIva Then sql &= " AND cuenta_id NOT IN (" & CuentasIvaCompra & ") AND debe <> 0"
        Return Consulta(sql, conn, valores.ToArray())
    End Function
#End Region

#Region "Armado de SQL"
    ''' <summary>Adds a value and returns its marker (@pN).</summary>
    Friend Shared Function Marca(valores As List(Of Object), valor As Object) As String
        valores.Add(valor)
        Return "@p" & (valores.Count - 1)
    End Function

    Friend Shared Function Marcas(Of V)(valores As List(Of Object), lista As IEnumerable(Of V)) As String
        Return String.Join(",", lista.Select(Function(x) Marca(valores, x)))
    End Function

    ''' <summary>The ids in a text of ids separated by commas.</summary>
    Friend Shared Function IdsDeTexto(texto As String) As List(Of Integer)
        Return If(texto, "").Split(","c).Select(Function(s) s.Trim()).Where(Function(s) IsNumeric(s)).Select(Function(s) CInt(s)).ToList()
    End Function
#End Region
End Class
