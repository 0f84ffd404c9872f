''' <summary>A line of a receipt: the instalment or concept it collects.</summary>
Public Class recibo_linea
    Inherits ClsEntidadBase(Of recibo_linea)

    Public Property recibo_id As Integer
    Public Property comprobante As String
    Public Property cuenta_id As Integer
    Public Property cuota As Integer
    Public Property nro_cuota As Integer
    Public Property moneda_id As Integer
    ''' <summary>
    ''' The amount is in the line's moneda_id. recibo.v_total adds these amounts without conversion.
    ''' </summary>
    Public Property importe As Decimal
    Public Property vencimiento As Date
    Public Property descripcion As String
    Public Property factura_id As Integer
    Public Property ayuda_economica_id As Integer
    Public Property tipo_comprobante_id As Integer
    Public Property fechahora As Date

    ''' <summary>The ledger line the receipt line was taken from (not stored).</summary>
    Public Property libro_diario_tmp As libro_diario

    Private _Recibo As recibo
    Public Property Recibo As recibo
        Get
            Return Navegar(_Recibo, recibo_id)
        End Get
        Set(value As recibo)
            _Recibo = value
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

    Private _AyudaEconomica As ayuda_economica
    Public Property AyudaEconomica As ayuda_economica
        Get
            Return Navegar(_AyudaEconomica, ayuda_economica_id)
        End Get
        Set(value As ayuda_economica)
            _AyudaEconomica = value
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

    Public ReadOnly Property vSubtotal As Decimal
        Get
            ' This is importe itself, with no quantity or currency conversion applied.
            Return importe
        End Get
    End Property

    Public ReadOnly Property vMonedaSimbolo As String
        Get
            Return Moneda.simbolo
        End Get
    End Property

    Public ReadOnly Property v_VendedorFactura As String
        Get
            ' This reads through two navigations, the line's factura_id and then that invoice's
            ' user.
            Return Factura.Usuario.nombre
        End Get
    End Property

    Friend Shared Function FillListByFacturaId(factura_id As Integer, conn As MySql.Data.MySqlClient.MySqlConnection) As List(Of recibo_linea)
        ' An id of 0 returns a fresh empty list without a query, so lines without an invoice are
        ' never fetched together.
        If factura_id = 0 Then Return New List(Of recibo_linea)
        ' The single id is wrapped in a list to reuse the by-column helper. Friend limits callers
        ' to this assembly.
        Return FillListByColumna("factura_id", New List(Of Integer) From {factura_id}, conn)
    End Function
End Class
