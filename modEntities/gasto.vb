Imports MySql.Data.MySqlClient

''' <summary>A supplier's expense voucher, with its lines and payment plan.</summary>
Public Class gasto
    Inherits ClsEntidadBase(Of gasto)

    Public Property proveedor_id As Integer
    Public Property proceso_id As Integer
    Public Property tipo As String
    Public Property comprobante As String
    Public Property descripcion As String
    Public Property fecha As Date
    Public Property vencimiento As Date
    Public Property conciliado As Boolean
    ''' <summary>Days before vencimiento to remind of it (0: no reminder).</summary>
    Public Property recordatorio As Integer
    ''' <summary>-1 once annulled.</summary>
    Public Property anulado As Integer
    ''' <summary>The expense this one was grouped into.</summary>
    Public Property gasto_id As Integer

    Private _Proceso As proceso
    Public Property Proceso As proceso
        Get
            Return Navegar(_Proceso, proceso_id)
        End Get
        Set(value As proceso)
            _Proceso = value
        End Set
    End Property

    Private _Proveedor As proveedor
    Public Property Proveedor As proveedor
        Get
            Return Navegar(_Proveedor, proveedor_id)
        End Get
        Set(value As proveedor)
            _Proveedor = value
        End Set
    End Property

    Private _lst_GastoLinea As List(Of gasto_linea)
    Public Property lst_GastoLinea As List(Of gasto_linea)
        Get
            Return Listar(_lst_GastoLinea, "gasto_id")
        End Get
        Set(value As List(Of gasto_linea))
            _lst_GastoLinea = value
        End Set
    End Property

    Private _lst_PagoDetalle As List(Of pago_detalle)
    Public Property lst_PagoDetalle As List(Of pago_detalle)
        Get
            Return Listar(_lst_PagoDetalle, "gasto_id")
        End Get
        Set(value As List(Of pago_detalle))
            _lst_PagoDetalle = value
        End Set
    End Property

    Private _lst_OrdenPagoLinea As List(Of orden_pago_linea)
    Public Property lst_OrdenPagoLinea As List(Of orden_pago_linea)
        Get
            Return Listar(_lst_OrdenPagoLinea, "gasto_id")
        End Get
        Set(value As List(Of orden_pago_linea))
            _lst_OrdenPagoLinea = value
        End Set
    End Property

    ''' <summary>The total in pesos of the lines still in force.</summary>
    Public ReadOnly Property v_totalPeso As Decimal
        Get
            Return lst_GastoLinea.Where(Function(l) l.EstadoFila <> "D"c).Sum(Function(l) l.vSubtotalPeso)
        End Get
    End Property

    ''' <summary>The expense's total, in pesos.</summary>
    Public ReadOnly Property v_Total As Decimal
        Get
            Return v_totalPeso
        End Get
    End Property

    ''' <summary>The total of the lines whose currency has the same base as m, in their own currency.</summary>
    Public ReadOnly Property v_Total(m As moneda) As Decimal
        Get
            Return lst_GastoLinea.Where(Function(l) l.EstadoFila <> "D"c AndAlso m.TienenMismaBase(l.Moneda)).Sum(Function(l) l.vSubtotal)
        End Get
    End Property

    Public ReadOnly Property total As Decimal
        Get
            Return v_Total
        End Get
    End Property

    Public ReadOnly Property RazonSocial As String
        Get
            Return Proveedor.razon_social
        End Get
    End Property

    Public ReadOnly Property v_tipoComprobante As String
        Get
            Return (tipo & " " & comprobante).Trim
        End Get
    End Property

    ''' <summary>The reminder date, or "" without a reminder.</summary>
    Public ReadOnly Property v_recordatorio As String
        Get
            If recordatorio <= 0 Then Return ""
            Return vencimiento.AddDays(-recordatorio).ToString("dd/MM/yyyy")
        End Get
    End Property


    ''' <summary>The supplier's expenses in force that no payment order pays yet.</summary>
    Public Shared Function FillListByProvNoPay(proveedor_id As Integer, conn As MySqlConnection) As List(Of gasto)
        Return Consulta("SELECT * FROM gasto g WHERE g.proveedor_id = @p0 AND g.anulado = 0 " &
                        "AND NOT EXISTS (SELECT 1 FROM orden_pago_linea l WHERE l.gasto_id = g.id) ORDER BY g.fecha, g.id", conn, proveedor_id)
    End Function

    ''' <summary>
    ''' The supplier's expenses between the dates. sucursal_id 0: any branch; NoPagados True: not in a
    ''' payment order, False: in one, Nothing: both; sinAnulados leaves out annulled ones; the ids in
    ''' excluirIds are left out; soloGastosX keeps only tipo X.
    ''' </summary>
    Public Shared Function FillListByFilter(conn As MySqlConnection, desde As Date, hasta As Date, proveedor_id As Integer,
                                            sucursal_id As Integer, NoPagados As Boolean?, sinAnulados As Boolean,
                                            excluirIds As List(Of Integer), soloGastosX As Boolean) As List(Of gasto)
        Dim sql As String = "SELECT * FROM gasto g WHERE g.fecha >= @p0 AND g.fecha < @p1 AND g.proveedor_id = @p2"
        Dim valores As New List(Of Object) From {desde.Date, hasta.Date.AddDays(1), proveedor_id}
        If sucursal_id > 0 Then
            sql &= " AND EXISTS (SELECT 1 FROM gasto_linea gl WHERE gl.gasto_id = g.id AND gl.sucursal_id = @p" & valores.Count & ")"
            valores.Add(sucursal_id)
        End If
        If NoPagados.HasValue Then
            sql &= If(NoPagados.Value, " AND NOT", " AND") & " EXISTS (SELECT 1 FROM orden_pago_linea l WHERE l.gasto_id = g.id)"
        End If
        If sinAnulados Then sql &= " AND g.anulado = 0"
        If soloGastosX Then sql &= " AND g.tipo = 'X'"
        If excluirIds IsNot Nothing Then
            For Each i In excluirIds
                sql &= " AND g.id <> @p" & valores.Count
                valores.Add(i)
            Next
        End If
        Return Consulta(sql & " ORDER BY g.fecha, g.id", conn, valores.ToArray())
    End Function
End Class
