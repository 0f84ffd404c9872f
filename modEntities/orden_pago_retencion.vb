Imports MySql.Data.MySqlClient

''' <summary>A withholding made on a payment order.</summary>
Public Class orden_pago_retencion
    Inherits ClsEntidadBase(Of orden_pago_retencion)

    ''' <summary>
    ''' Key of the owning orden_pago; lst_OrdenPagoRetencion lists rows by it, and v_totalNeto
    ''' subtracts their importe_retenido.
    ''' </summary>
    Public Property orden_pago_id As Integer
    Public Property retencion_id As Integer
    ''' <summary>
    ''' The base the withholding was applied to; v_RetencionPorcentaje divides importe_retenido by
    ''' it.
    ''' </summary>
    Public Property importe_neto As Decimal
    Public Property importe_retenido As Decimal
    Public Property fecha As Date
    Public Property nro_retencion As String

    Private _Retencion As retencion
    Public Property Retencion As retencion
        Get
            Return Navegar(_Retencion, retencion_id)
        End Get
        Set(value As retencion)
            _Retencion = value
        End Set
    End Property

    Private _lst_PagoProvProceso As List(Of pago_prov_proceso)
    Public Property lst_PagoProvProceso As List(Of pago_prov_proceso)
        Get
            ' The pago_prov_proceso rows that point back to this withholding through
            ' orden_pago_retencion_id.
            Return Listar(_lst_PagoProvProceso, "orden_pago_retencion_id")
        End Get
        Set(value As List(Of pago_prov_proceso))
            _lst_PagoProvProceso = value
        End Set
    End Property

    Public ReadOnly Property v_RetencionNombre As String
        Get
            Return Retencion.nombre
        End Get
    End Property

    ''' <summary>The rate applied: retained over net, in percent.</summary>
    Public ReadOnly Property v_RetencionPorcentaje As Decimal
        Get
            ' A withholding with no base shows 0% instead of dividing by zero.
            If importe_neto = 0 Then Return 0
            ' Example: 30 retained on 1500 net gives 30 * 100 / 1500 = 2.00; 1 on 3 gives 33.33.
            Return Math.Round(importe_retenido * 100 / importe_neto, 2)
        End Get
    End Property

    Public ReadOnly Property v_RetencionComprobante As String
        Get
            ' When nro_retencion is empty or Nothing, Trim drops the trailing space, leaving just
            ' the name.
            Return (v_RetencionNombre & " " & nro_retencion).Trim
        End Get
    End Property

    ''' <summary>The withholdings made to the supplier between the two dates.</summary>
    Public Shared Function FillListByFilter(conn As MySqlConnection, desde As Date, hasta As Date, proveedor_id As Integer) As List(Of orden_pago_retencion)
        ' The supplier filter goes through the join because the withholding row has no
        ' proveedor_id; using < hasta + 1 day covers all of the last day, so 3/1 to 3/31 takes
        ' fecha >= 3/1 and < 4/1.
        Return Consulta("SELECT r.* FROM orden_pago_retencion r JOIN orden_pago op ON op.id = r.orden_pago_id " &
                        "WHERE op.proveedor_id = @p0 AND r.fecha >= @p1 AND r.fecha < @p2 ORDER BY r.fecha, r.id",
                        conn, proveedor_id, desde.Date, hasta.Date.AddDays(1))
    End Function

    ''' <summary>
    ''' Loads the withholdings of several orders in one call; the caller must group them by
    ''' orden_pago_id.
    ''' </summary>
    Public Shared Function FillListByOrdenPagoIds(ids As List(Of Integer), conn As MySqlConnection) As List(Of orden_pago_retencion)
        Return FillListByColumna("orden_pago_id", ids, conn)
    End Function
End Class
