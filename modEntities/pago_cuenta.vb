''' <summary>A payment by transfer or deposit into a company bank account.</summary>
Public Class pago_cuenta
    Inherits ClsEntidadBase(Of pago_cuenta)

    Public Property pago_id As Integer
    Public Property banco_sucursal_cuenta_id As Integer
    ''' <summary>
    ''' Links the deposit to a supplier payment order, resolved through OrdenPago.
    ''' </summary>
    Public Property orden_pago_id As Integer
    Public Property fechahora As Date
    Public Property nro_referencia As String

    ''' <summary>The supplier a crossed transfer goes to (not stored).</summary>
    Public Property npProveedorDestinatario As proveedor

    Private _Pago As pago
    Public Property Pago As pago
        Get
            Return Navegar(_Pago, pago_id)
        End Get
        Set(value As pago)
            _Pago = value
        End Set
    End Property

    Private _Banco_sucursal_cuenta As banco_sucursal_cuenta
    Public Property Banco_sucursal_cuenta As banco_sucursal_cuenta
        Get
            Return Navegar(_Banco_sucursal_cuenta, banco_sucursal_cuenta_id)
        End Get
        Set(value As banco_sucursal_cuenta)
            _Banco_sucursal_cuenta = value
        End Set
    End Property

    Private _OrdenPago As orden_pago
    Public Property OrdenPago As orden_pago
        Get
            Return Navegar(_OrdenPago, orden_pago_id)
        End Get
        Set(value As orden_pago)
            _OrdenPago = value
        End Set
    End Property

    Public ReadOnly Property vImporte As Decimal
        Get
            Return Pago.importe
        End Get
    End Property

    Public ReadOnly Property vNroReferencia As String
        Get
            Return nro_referencia
        End Get
    End Property

    Public ReadOnly Property vNroComprobante As String
        Get
            ' Uses the receipt number when the payment belongs to a recibo, and the invoice number
            ' otherwise.
            Return If(Pago.recibo_id > 0, Pago.Recibo.nro_recibo, Pago.Factura.nro_factura)
        End Get
    End Property

    Public ReadOnly Property vFecha As Date
        Get
            Return fechahora
        End Get
    End Property

    Public ReadOnly Property vCuentaDestino As String
        Get
            Return Banco_sucursal_cuenta.v_Descripcion
        End Get
    End Property

    Public ReadOnly Property vNroDescCuenta As String
        Get
            Return Banco_sucursal_cuenta.v_Descripcion
        End Get
    End Property

    Public ReadOnly Property vNombreCliente As String
        Get
            ' Uses the same recibo-then-factura choice as vNroComprobante.
            Return If(Pago.recibo_id > 0, Pago.Recibo.Cliente.ApeyNom, Pago.Factura.Cliente.ApeyNom)
        End Get
    End Property

    Public ReadOnly Property vNombreUsuarioProceso As String
        Get
            Return If(Pago.recibo_id > 0, Pago.Recibo.Usuario.nombre, Pago.Factura.Usuario.nombre)
        End Get
    End Property

    Public ReadOnly Property vConciliado As Boolean
        Get
            Return Pago.conciliado
        End Get
    End Property

    Public ReadOnly Property vUltimoMovimiento As movimiento_comprobante
        Get
            ' A local list, so the movements are not cached on this object.
            Dim lista As List(Of movimiento_comprobante) = Nothing
            ' The highest id counts as the latest movement; with none, a blank
            ' movimiento_comprobante is returned instead of Nothing.
            Return If(Listar(lista, "pago_cuenta_id").OrderBy(Function(m) m.id).LastOrDefault(), New movimiento_comprobante)
        End Get
    End Property

    Public Function vEnCarteraCaja(caja_id As Integer) As Boolean
        ' The SqlEnCartera variant with True is given this row's id and the cash box; any
        ' non-Nothing scalar counts as in portfolio.
        Return Escalar(SqlEnCartera("pago_cuenta_id", True), getConn, id, caja_id) IsNot Nothing
    End Function

    Public ReadOnly Property vEnCarteraSucursal As Boolean
        Get
            ' Same check as vEnCarteraCaja with False, against the session's current branch.
            Return Escalar(SqlEnCartera("pago_cuenta_id", False), getConn, id, ClsVariablesSesion.Instancia.Sucursal.id) IsNot Nothing
        End Get
    End Property

    ''' <summary>
    ''' Account payments of those methods (transfers to settle) between desde and hasta, of one bank
    ''' account (0: any); soloEnCartera keeps those still in this branch's portfolio.
    ''' </summary>
    Public Shared Function FillListByTransfARendir(conn As MySql.Data.MySqlClient.MySqlConnection, formaPagoIds As List(Of Integer), soloEnCartera As Boolean,
                                                   banco_sucursal_cuenta_id As Integer, desde As Date, hasta As Date) As List(Of pago_cuenta)
        ' With no methods to match, returns empty without querying, which also avoids an empty IN
        ' ().
        If formaPagoIds Is Nothing OrElse formaPagoIds.Count = 0 Then Return New List(Of pago_cuenta)
        ' The fixed parameters take @p0 to @p4, so method placeholders start at @p5: formaPagoIds
        ' {3, 7} gives IN (@p5,@p6).
        Dim valores As New List(Of Object) From {banco_sucursal_cuenta_id, FechaFiltro(desde), FechaFiltro(hasta), soloEnCartera, ClsVariablesSesion.Instancia.Sucursal.id}
        Dim marcas As New List(Of String)
        For Each fp In formaPagoIds
            marcas.Add("@p" & valores.Count)
            valores.Add(fp)
        Next
        ' @p0 = 0 means any account; a NULL date skips that bound; the upper bound adds one day to
        ' include all of hasta. The portfolio subquery reuses SqlEnCartera by renaming its @p0 to
        ' pc.id and its @p1 to @p4, the branch, and runs only when soloEnCartera is True.
        Dim sql = "SELECT pc.* FROM pago_cuenta pc JOIN pago p ON p.id = pc.pago_id " &
                  "WHERE p.forma_pago_id IN (" & String.Join(",", marcas) & ") " &
                  "AND (@p0 = 0 OR pc.banco_sucursal_cuenta_id = @p0) " &
                  "AND (@p1 IS NULL OR pc.fechahora >= @p1) AND (@p2 IS NULL OR pc.fechahora < DATE_ADD(@p2, INTERVAL 1 DAY)) " &
                  "AND (@p3 = 0 OR EXISTS (" & SqlEnCartera("pago_cuenta_id", False).Replace("@p0", "pc.id").Replace("@p1", "@p4") & ")) " &
                  "ORDER BY pc.fechahora, pc.id"
        Return Consulta(sql, conn, valores.ToArray())
    End Function
End Class
