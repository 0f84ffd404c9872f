Imports MySql.Data.MySqlClient

''' <summary>A supplier payment order: its lines (what is paid), its payments and its withholdings.</summary>
Public Class orden_pago
    Inherits ClsEntidadBase(Of orden_pago)

    Public Property empresa_id As Integer
    Public Property proveedor_id As Integer
    Public Property proceso_id As Integer
    Public Property pto_vta_id As Integer
    Public Property usuario_id As Integer
    Public Property nro_orden As String
    Public Shadows Property fechahora As DateTime
    ''' <summary>When the order was liquidated (paid); 1/1/1900 while it is not.</summary>
    Public Property confirmado As DateTime
    Public Property comunicacion_linea_id As Integer
    Public Property observaciones As String

    ''' <summary>Not saved: the customer's pago_cuenta an advance order comes from.</summary>
    Public Property npPagoCuentaId As Integer

    Private _Proveedor As proveedor
    Public Property Proveedor As proveedor
        Get
            Return Navegar(_Proveedor, proveedor_id)
        End Get
        Set(value As proveedor)
            _Proveedor = value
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

    Private _Comunicacion_linea As comunicacion_linea
    Public Property Comunicacion_linea As comunicacion_linea
        Get
            Return Navegar(_Comunicacion_linea, comunicacion_linea_id)
        End Get
        Set(value As comunicacion_linea)
            _Comunicacion_linea = value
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

    Private _lst_OrdenPagoLinea As List(Of orden_pago_linea)
    Public Property lst_OrdenPagoLinea As List(Of orden_pago_linea)
        Get
            Return Listar(_lst_OrdenPagoLinea, "orden_pago_id")
        End Get
        Set(value As List(Of orden_pago_linea))
            _lst_OrdenPagoLinea = value
        End Set
    End Property

    Private _lst_PagoProv As List(Of pago_prov)
    Public Property lst_PagoProv As List(Of pago_prov)
        Get
            Return Listar(_lst_PagoProv, "orden_pago_id")
        End Get
        Set(value As List(Of pago_prov))
            _lst_PagoProv = value
        End Set
    End Property

    Private _lst_OrdenPagoRetencion As List(Of orden_pago_retencion)
    Public Property lst_OrdenPagoRetencion As List(Of orden_pago_retencion)
        Get
            Return Listar(_lst_OrdenPagoRetencion, "orden_pago_id")
        End Get
        Set(value As List(Of orden_pago_retencion))
            _lst_OrdenPagoRetencion = value
        End Set
    End Property

    Private _ImporteXMonedas As List(Of importeXmoneda)
    ''' <summary>The order split per currency, built from its lines, payments and withholdings on first read.</summary>
    Public Property ImporteXMonedas As List(Of importeXmoneda)
        Get
            If _ImporteXMonedas Is Nothing Then _ImporteXMonedas = importeXmoneda.Agrupar(Me)
            Return _ImporteXMonedas
        End Get
        Set(value As List(Of importeXmoneda))
            _ImporteXMonedas = value
        End Set
    End Property

    Public ReadOnly Property ProvRazonSocial As String
        Get
            Return Proveedor.razon_social
        End Get
    End Property

    ''' <summary>The order's total: the sum of its lines.</summary>
    Public ReadOnly Property v_total_orden As Decimal
        Get
            Return lst_OrdenPagoLinea.Sum(Function(l) l.importe)
        End Get
    End Property

    ''' <summary>What the order pays net of its withholdings.</summary>
    Public ReadOnly Property v_totalNeto As Decimal
        Get
            Return v_total_orden - lst_OrdenPagoRetencion.Sum(Function(r) r.importe_retenido)
        End Get
    End Property

    ''' <summary>The number with its point of sale, e.g. 0002-00000015.</summary>
    Public ReadOnly Property vNroOrden As String
        Get
            If pto_vta_id = 0 Then Return nro_orden
            Return PtoVta.nro.ToString("0000") & "-" & nro_orden
        End Get
    End Property

    ''' <summary>True when another order of the same point of sale already has this number.</summary>
    Public ReadOnly Property nroRepetido As Boolean
        Get
            Return CInt(Escalar("SELECT COUNT(*) FROM orden_pago WHERE CAST(nro_orden AS UNSIGNED) = CAST(@p0 AS UNSIGNED) AND pto_vta_id = @p1 AND empresa_id = @p2 AND id <> @p3",
                                getConn, nro_orden, pto_vta_id, empresa_id, id)) > 0
        End Get
    End Property

    ''' <summary>The next free order number of the point of sale (0: orders without one).</summary>
    Public Shared Function ReturnLastNro(Optional pto_vta_id As Integer = 0) As Integer
        Return CInt(Escalar("SELECT IFNULL(MAX(CAST(nro_orden AS UNSIGNED)), 0) + 1 FROM orden_pago WHERE pto_vta_id = @p0", Nothing, pto_vta_id))
    End Function

    ''' <summary>Loads into this object the order of that process, if any.</summary>
    Public Function FillByProceso(proceso_id As Integer, conn As MySqlConnection) As Boolean
        Dim op = Consulta("SELECT * FROM orden_pago WHERE proceso_id = @p0 LIMIT 1", conn, proceso_id).FirstOrDefault()
        Return op IsNot Nothing AndAlso Fill(op.id, conn)
    End Function

    ''' <summary>
    ''' Orders by number, user, workshop (of the orders paid), date range and supplier. Empty values
    ''' (""/0/Nothing) do not filter. pagadas: True only liquidated orders, False only pending ones.
    ''' </summary>
    Public Shared Function FillListByFilter(conn As MySqlConnection, numero As String,
                                            Optional usuario_id As Integer = 0, Optional taller_id As Integer = 0,
                                            Optional desde As Date = Nothing, Optional hasta As Date = Nothing,
                                            Optional proveedor_id As Integer = 0, Optional pagadas As Boolean? = Nothing,
                                            Optional empresa_id As Integer? = Nothing) As List(Of orden_pago)
        Dim sql As String = "SELECT * FROM orden_pago op WHERE 1 = 1"
        Dim valores As New List(Of Object)
        Dim agregar = Sub(condicion As String, valor As Object)
                          sql &= " AND " & condicion.Replace("@p", "@p" & valores.Count)
                          valores.Add(valor)
                      End Sub
        If Not String.IsNullOrWhiteSpace(numero) AndAlso numero.Trim <> "0" Then agregar("CAST(op.nro_orden AS UNSIGNED) = CAST(@p AS UNSIGNED)", numero.Trim)
        If usuario_id > 0 Then agregar("op.usuario_id = @p", usuario_id)
        If taller_id > 0 Then agregar("EXISTS (SELECT 1 FROM orden_pago_linea l JOIN orden o ON o.id = l.orden_id WHERE l.orden_pago_id = op.id AND o.taller_id = @p)", taller_id)
        If desde > Date.MinValue Then agregar("op.fechahora >= @p", desde.Date)
        If hasta > Date.MinValue Then agregar("op.fechahora < @p", hasta.Date.AddDays(1))
        If proveedor_id > 0 Then agregar("op.proveedor_id = @p", proveedor_id)
        If pagadas.HasValue Then agregar(If(pagadas.Value, "op.confirmado > @p", "op.confirmado <= @p"), #1/1/1900#)
        If empresa_id.HasValue Then agregar("op.empresa_id = @p", empresa_id.Value)
        Return Consulta(sql & " ORDER BY op.fechahora, op.id", conn, valores.ToArray())
    End Function

    ''' <summary>The supplier's orders of the company that are not liquidated yet.</summary>
    Public Shared Function FillListByProvNoPay(proveedor_id As Integer, empresa_id As Integer, conn As MySqlConnection) As List(Of orden_pago)
        Return Consulta("SELECT * FROM orden_pago WHERE proveedor_id = @p0 AND empresa_id = @p1 AND confirmado <= @p2 ORDER BY fechahora, id",
                        conn, proveedor_id, empresa_id, #1/1/1900#)
    End Function
End Class
