''' <summary>An agreement voucher (convenio) that pays a receipt, in instalments.</summary>
Public Class pago_vale
    Inherits ClsEntidadBase(Of pago_vale)

    Public Property pago_id As Integer
    ''' <summary>The entity of the agreement (convenio.entidad_id).</summary>
    Public Property entidad_id As Integer
    Public Property nro_comprobante As String
    Public Property cuotas As Integer

    Private _Pago As pago
    Public Property Pago As pago
        Get
            Return Navegar(_Pago, pago_id)
        End Get
        Set(value As pago)
            _Pago = value
        End Set
    End Property

    Private _Convenio As convenio
    Public Property Convenio As convenio
        Get
            If _Convenio Is Nothing Then
                ' Loads every convenio and keeps the first whose entidad_id matches. An entidad_id
                ' of 0 skips the lookup.
                If entidad_id <> 0 Then _Convenio = ClsEntidadBase(Of convenio).FillList(getConn).Find(Function(c) c.entidad_id = entidad_id)
                ' With no match an empty convenio is kept, so the getter never returns Nothing.
                ' The result is then cached: later changes to entidad_id do not refresh it.
                If _Convenio Is Nothing Then _Convenio = New convenio
            End If
            Return _Convenio
        End Get
        Set(value As convenio)
            _Convenio = value
        End Set
    End Property

    Private _lstPagoValeLinea As List(Of pago_vale_linea)
    Public Property lstPagoValeLinea As List(Of pago_vale_linea)
        Get
            ' Listar is keyed on the child column pago_vale_id, giving the instalment lines that
            ' point at this voucher.
            Return Listar(_lstPagoValeLinea, "pago_vale_id")
        End Get
        Set(value As List(Of pago_vale_linea))
            _lstPagoValeLinea = value
        End Set
    End Property

    Public ReadOnly Property vNroComprobante As String
        Get
            Return nro_comprobante
        End Get
    End Property

    Public ReadOnly Property vConvenio As String
        Get
            Return Convenio.nombre
        End Get
    End Property

    Public ReadOnly Property vImporteTotal As Decimal
        Get
            Return Pago.importe
        End Get
    End Property

    Public ReadOnly Property vImporteCuota As Decimal
        Get
            ' With cuotas 0 or 1 the whole amount is a single instalment, which also avoids
            ' dividing by zero.
            If cuotas <= 1 Then Return vImporteTotal
            ' Example: 100.00 over 3 gives 33.33. AwayFromZero sends a half cent up, so 0.05 over
            ' 2 gives 0.03.
            Return Math.Round(vImporteTotal / cuotas, 2, MidpointRounding.AwayFromZero)
        End Get
    End Property

    Public ReadOnly Property vConciliado As Boolean
        Get
            Return Pago.conciliado
        End Get
    End Property

    Public ReadOnly Property vUltimoMovimiento As movimiento_comprobante
        Get
            Dim lista As List(Of movimiento_comprobante) = Nothing
            ' The list goes into a local, so this object keeps no copy between reads. The highest
            ' id counts as the last movement, and an empty list gives a new
            ' movimiento_comprobante.
            Return If(Listar(lista, "pago_vale_id").OrderBy(Function(m) m.id).LastOrDefault(), New movimiento_comprobante)
        End Get
    End Property

    Public Function vEnCarteraCaja(caja_id As Integer) As Boolean
        ' Register variant of SqlEnCartera, with the voucher id in @p0 and caja_id in @p1; any
        ' returned value means it is there.
        Return Escalar(SqlEnCartera("pago_vale_id", True), getConn, id, caja_id) IsNot Nothing
    End Function

    Public ReadOnly Property vEnCarteraSucursal As Boolean
        Get
            ' Branch variant with the session branch, queried on every read.
            Return Escalar(SqlEnCartera("pago_vale_id", False), getConn, id, ClsVariablesSesion.Instancia.Sucursal.id) IsNot Nothing
        End Get
    End Property

    ''' <summary>
    ''' Vouchers of receipts (not annulled) between desde and hasta (MinValue: no limit). disponibles
    ''' keeps those still in the portfolio: in register cajaId, or in this branch when cajaId is 0;
    ''' soloConciliados keeps those of reconciled receipts.
    ''' </summary>
    Public Shared Function FillListByFilter(conn As MySql.Data.MySqlClient.MySqlConnection, disponibles As Boolean, cajaId As Integer,
                                            desde As Date, hasta As Date, soloConciliados As Boolean) As List(Of pago_vale)
        ' The inner JOIN on recibo keeps only vouchers paid on a receipt, and dates are tested on
        ' the receipt's fechahora up to the end of hasta's day. When disponibles (@p3) is on, @p4
        ' picks the check: a nonzero cajaId tests that register, while 0 tests the session branch
        ' in @p5. Example: disponibles True with cajaId 0 keeps vouchers in cartera anywhere in
        ' this branch.
        Dim sql = "SELECT pv.* FROM pago_vale pv JOIN pago p ON p.id = pv.pago_id JOIN recibo r ON r.id = p.recibo_id " &
                  "WHERE r.anulado = 0 " &
                  "AND (@p0 IS NULL OR r.fechahora >= @p0) AND (@p1 IS NULL OR r.fechahora < DATE_ADD(@p1, INTERVAL 1 DAY)) " &
                  "AND (@p2 = 0 OR r.conciliado = 1) " &
                  "AND (@p3 = 0 OR (@p4 <> 0 AND EXISTS (" & SqlEnCartera("pago_vale_id", True).Replace("@p0", "pv.id").Replace("@p1", "@p4") & ")) " &
                  "OR (@p4 = 0 AND EXISTS (" & SqlEnCartera("pago_vale_id", False).Replace("@p0", "pv.id").Replace("@p1", "@p5") & "))) " &
                  "ORDER BY r.fechahora, pv.id"
        ' The argument order fills @p0 to @p5: desde, hasta, soloConciliados, disponibles, cajaId,
        ' then the session branch.
        Return Consulta(sql, conn, FechaFiltro(desde), FechaFiltro(hasta), soloConciliados, disponibles, cajaId, ClsVariablesSesion.Instancia.Sucursal.id)
    End Function
End Class
