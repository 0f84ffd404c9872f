Imports MySql.Data.MySqlClient

''' <summary>A line of a payment order: a voucher (invoice, expense, workshop order or ledger entry) it pays.</summary>
Public Class orden_pago_linea
    Inherits ClsEntidadBase(Of orden_pago_linea)

    ''' <summary>
    ''' Key of the owning orden_pago; orden_pago.lst_OrdenPagoLinea lists lines by this column, and
    ''' v_total_orden sums their importe.
    ''' </summary>
    Public Property orden_pago_id As Integer
    Public Property libro_diario_id As Integer
    Public Property cuenta_id As Integer
    Public Property factura_id As Integer
    Public Property gasto_id As Integer
    ''' <summary>
    ''' The workshop order paid; orden_pago.FillListByFilter joins orden through this column to
    ''' filter orders by taller.
    ''' </summary>
    Public Property orden_id As Integer
    Public Property descripcion As String
    ''' <summary>
    ''' Summed as is into orden_pago.v_total_orden, with no conversion by v_moneda_id.
    ''' </summary>
    Public Property importe As Decimal
    Public Property fecha As Date

    Private _libro_diario As libro_diario
    Public Property libro_diario As libro_diario
        Get
            Return Navegar(_libro_diario, libro_diario_id)
        End Get
        Set(value As libro_diario)
            _libro_diario = value
        End Set
    End Property

    Private _Factura As factura
    Public Property Factura As factura
        Get
            Return Navegar(_Factura, factura_id)
        End Get
        Set(value As factura)
            _Factura = value
        End Set
    End Property

    Private _Gasto As gasto
    Public Property Gasto As gasto
        Get
            Return Navegar(_Gasto, gasto_id)
        End Get
        Set(value As gasto)
            _Gasto = value
        End Set
    End Property

    Private _Orden As orden
    Public Property Orden As orden
        Get
            Return Navegar(_Orden, orden_id)
        End Get
        Set(value As orden)
            _Orden = value
        End Set
    End Property

    Private _Orden_pago As orden_pago
    Public Property Orden_pago As orden_pago
        Get
            Return Navegar(_Orden_pago, orden_pago_id)
        End Get
        Set(value As orden_pago)
            _Orden_pago = value
        End Set
    End Property

    ''' <summary>The line's currency: the adicional moneda_id, else that of its ledger entry, else pesos.</summary>
    Friend ReadOnly Property v_moneda_id As Integer
        Get
            ' An adicional moneda_id takes precedence over the ledger entry, even when its value
            ' is 0.
            Dim m = getAdicional("moneda_id")
            If m IsNot Nothing Then Return CInt(m)
            ' The ledger entry's currency applies only when it is positive; with no adicional and
            ' moneda_id 0 the line falls through to 1.
            If libro_diario.moneda_id > 0 Then Return libro_diario.moneda_id
            ' Currency 1 is the one pago.ImportePesos and pago_detalle.vImportePeso return
            ' unconverted.
            Return 1
        End Get
    End Property

    ''' <summary>
    ''' Loads the lines of several orders in one call; the caller must group them by orden_pago_id.
    ''' </summary>
    Public Shared Function FillListByOrdenPagoIds(ids As List(Of Integer), conn As MySqlConnection) As List(Of orden_pago_linea)
        Return FillListByColumna("orden_pago_id", ids, conn)
    End Function
End Class
