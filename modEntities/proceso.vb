Imports MySql.Data.MySqlClient

''' <summary>A business process (an operation of a category) that groups its journal lines and documents.</summary>
Public Class proceso
    Inherits ClsEntidadBase(Of proceso)

    Public Property proceso_id As Integer
    Public Property proceso_cat_id As Integer
    Public Property fecha_operacion As DateTime
    ''' <summary>
    ''' Shadows hides the base class's member of the same name. The constructor and
    ''' UpdateTimeStampNow both write this property, so the registration stamp lives here and not on
    ''' the base.
    ''' </summary>
    Public Shadows Property fechahora As DateTime
    Public Property comprobante As String
    Public Property observacion As String
    Public Property sucursal_id As Integer
    Public Property usuario_id As Integer
    Public Property caja_operacion_id As Integer

    ''' <summary>
    ''' Leaves every field at its default. Unlike the other constructor, it does no category lookup
    ''' or insert and does not read the session.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' A new process of the category with that name (created if missing), dated fecha (now when
    ''' empty), in the session's branch and by its user.
    ''' </summary>
    Public Sub New(categoria As String, Optional comprobante As String = "", Optional fecha As DateTime = Nothing, Optional observacion As String = "")
        ' getIdCategoria inserts the category when no row has that trimmed name. Building a
        ' proceso can therefore write to proceso_cat through Conexion() and TransaccionAbierta().
        proceso_cat_id = proceso_cat.getIdCategoria(categoria)
        ' An explicitly passed Nothing becomes "", so comprobante and observacion are never
        ' Nothing after this constructor.
        Me.comprobante = If(comprobante, "")
        Me.observacion = If(observacion, "")
        fechahora = ClsMain.FechaHora
        ' An omitted fecha is Nothing, which is DateTime.MinValue, so it and 1/1/1900 itself fall
        ' back to the clock. For example, 2/1/1900 is kept as given.
        fecha_operacion = If(fecha <= #1/1/1900#, ClsMain.FechaHora, fecha)
        ' Without a session instance, or without its Sucursal or Usuario, the matching id stays 0.
        Dim s = ClsVariablesSesion.Instancia
        If s IsNot Nothing Then
            If s.Sucursal IsNot Nothing Then sucursal_id = s.Sucursal.id
            If s.Usuario IsNot Nothing Then usuario_id = s.Usuario.id
        End If
    End Sub

    ''' <summary>Another name of id.</summary>
    Public Property ProcesoID As Integer
        Get
            ' ProcesoID reads and writes the same id as the base class, so setting either one
            ' changes both.
            Return id
        End Get
        Set(value As Integer)
            id = value
        End Set
    End Property

    Private _Proceso_cat As proceso_cat
    Public Property Proceso_cat As proceso_cat
        Get
            Return Navegar(_Proceso_cat, proceso_cat_id)
        End Get
        Set(value As proceso_cat)
            _Proceso_cat = value
        End Set
    End Property

    Private _Usuario As usuario
    ''' <summary>The user who registered the process.</summary>
    Public ReadOnly Property Usuario As usuario
        Get
            Return Navegar(_Usuario, usuario_id)
        End Get
    End Property

    Public ReadOnly Property v_CategoriaNombre As String
        Get
            Return Proceso_cat.nombre
        End Get
    End Property

    ''' <summary>
    ''' The parent is reached through this row's own proceso_id column.
    ''' FillListByProcesosAjustadosIds searches that same column.
    ''' </summary>
    Private _Proceso As proceso
    ''' <summary>The parent process (of an adjustment).</summary>
    Public Property Proceso As proceso
        Get
            Return Navegar(_Proceso, proceso_id)
        End Get
        Set(value As proceso)
            _Proceso = value
        End Set
    End Property

    Private _lstProceso As List(Of proceso)
    ''' <summary>The child processes (adjustments).</summary>
    Public Property lstProceso As List(Of proceso)
        Get
            ' The key name is the child table's column that points back to this process. Here the
            ' child table is proceso itself, so these are the processes whose proceso_id is this
            ' id.
            Return Listar(_lstProceso, "proceso_id")
        End Get
        Set(value As List(Of proceso))
            _lstProceso = value
        End Set
    End Property

    Private _lst_libro_diario As List(Of libro_diario)
    Public Property lst_libro_diario As List(Of libro_diario)
        Get
            Return Listar(_lst_libro_diario, "proceso_id")
        End Get
        Set(value As List(Of libro_diario))
            _lst_libro_diario = value
        End Set
    End Property

    ''' <summary>Another name of lst_libro_diario (the same list).</summary>
    Public Property lstLibroDiario As List(Of libro_diario)
        Get
            ' This delegates in both directions, so reading or assigning either name uses the
            ' single _lst_libro_diario backing field.
            Return lst_libro_diario
        End Get
        Set(value As List(Of libro_diario))
            lst_libro_diario = value
        End Set
    End Property

    Private _lstBilleteMovimiento As List(Of billete_movimiento)
    Public Property lstBilleteMovimiento As List(Of billete_movimiento)
        Get
            Return Listar(_lstBilleteMovimiento, "proceso_id")
        End Get
        Set(value As List(Of billete_movimiento))
            _lstBilleteMovimiento = value
        End Set
    End Property

    Private _lstMovimientoComprobante As List(Of movimiento_comprobante)
    Public Property lstMovimientoComprobante As List(Of movimiento_comprobante)
        Get
            Return Listar(_lstMovimientoComprobante, "proceso_id")
        End Get
        Set(value As List(Of movimiento_comprobante))
            _lstMovimientoComprobante = value
        End Set
    End Property

    Private _lstGasto As List(Of gasto)
    Public Property lstGasto As List(Of gasto)
        Get
            Return Listar(_lstGasto, "proceso_id")
        End Get
        Set(value As List(Of gasto))
            _lstGasto = value
        End Set
    End Property

    Private _Gasto As gasto
    ''' <summary>The expense of this process, or an empty one.</summary>
    Public Property Gasto As gasto
        Get
            ' This caches the first element in list order, or a new unsaved gasto. Once cached,
            ' later changes to lstGasto do not change Gasto, and a process with several expenses
            ' exposes only the first.
            If _Gasto Is Nothing Then _Gasto = If(lstGasto.FirstOrDefault(), New gasto)
            Return _Gasto
        End Get
        Set(value As gasto)
            _Gasto = value
        End Set
    End Property

    Private _Factura As factura
    ''' <summary>The invoice of this process, or an empty one.</summary>
    Public Property Factura As factura
        Get
            If _Factura Is Nothing Then
                ' A fresh local list is passed on each read while the cache is empty. Only the
                ' first element is kept, so the loaded list itself is not retained.
                Dim l As List(Of factura) = Nothing
                _Factura = If(Listar(l, "proceso_id").FirstOrDefault(), New factura)
            End If
            Return _Factura
        End Get
        Set(value As factura)
            _Factura = value
        End Set
    End Property

    Private _AyudaEconomica As ayuda_economica
    ''' <summary>The economic aid of this process, or an empty one.</summary>
    Public Property AyudaEconomica As ayuda_economica
        Get
            If _AyudaEconomica Is Nothing Then
                Dim l As List(Of ayuda_economica) = Nothing
                _AyudaEconomica = If(Listar(l, "proceso_id").FirstOrDefault(), New ayuda_economica)
            End If
            Return _AyudaEconomica
        End Get
        Set(value As ayuda_economica)
            _AyudaEconomica = value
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

    ''' <summary>Stamps the process with the current date and time.</summary>
    Public Sub UpdateTimeStampNow(conn As MySqlConnection, trn As MySqlTransaction)
        ' The in-memory stamp is set first and the same value is written, so the object and the
        ' row agree. The statement runs on the caller's connection and transaction.
        fechahora = ClsMain.FechaHora
        ' Only the fechahora column changes, and the row is matched by id, so the process must
        ' already be saved.
        Ejecutar("UPDATE proceso SET fechahora = @p0 WHERE id = @p1", conn, trn, fechahora, id)
    End Sub

    ''' <summary>The processes with those ids.</summary>
    Public Shared Shadows Function FillListByProcesoIds(ids As List(Of Integer), conn As MySqlConnection) As List(Of proceso)
        ' Shadows hides the base member of this name. The lookup is the plain by-id fill.
        Return FillListByIds(ids, conn)
    End Function

    ''' <summary>The adjustment processes of those processes (their proceso_id is one of the ids).</summary>
    Public Shared Function FillListByProcesosAjustadosIds(ids As List(Of Integer), conn As MySqlConnection) As List(Of proceso)
        ' This matches the children's proceso_id column against the ids, so the result holds
        ' adjustments, not the listed processes themselves.
        Return FillListByColumna("proceso_id", ids, conn)
    End Function
End Class
