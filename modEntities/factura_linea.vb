''' <summary>A line of an invoice: a service or product, quantity and price (IVA included).</summary>
Public Class factura_linea
    Inherits ClsEntidadBase(Of factura_linea)

    Public Property factura_id As Integer
    Public Property moneda_id As Integer
    Public Property servicio_id As Integer
    Public Property producto_id As Integer
    Public Property producto_stk_id As Integer
    Public Property gasto_tipo_id As Integer
    Public Property sucursal_id As Integer
    ''' <summary>The centro de costos.</summary>
    Public Property entidad_id As Integer
    Public Property cod_bar As String
    Public Property nro_remito As String
    Public Property descripcion As String
    Public Property cantidad As Decimal
    Public Property precio As Decimal
    Public Property bonificacion As Decimal
    ''' <summary>IVA rate in percent.</summary>
    Public Property iva As Decimal
    Public Property vencimiento As Date

    ''' <summary>The ledger line this invoice line was taken from (not stored).</summary>
    Public Property libro_diario_tmp As libro_diario

    Private _Factura As factura
    Public Property Factura As factura
        Get
            Return Navegar(_Factura, factura_id)
        End Get
        Set(value As factura)
            _Factura = value
        End Set
    End Property

    Private _Servicio As servicio
    Public Property Servicio As servicio
        Get
            Return Navegar(_Servicio, servicio_id)
        End Get
        Set(value As servicio)
            _Servicio = value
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

    Private _lst_Factura_Linea_Precio As List(Of factura_linea_precio)
    ''' <summary>
    ''' Price components read through Listar by the factura_linea_id column that points at this
    ''' line.
    ''' </summary>
    Public Property lst_Factura_Linea_Precio As List(Of factura_linea_precio)
        Get
            Return Listar(_lst_Factura_Linea_Precio, "factura_linea_id")
        End Get
        Set(value As List(Of factura_linea_precio))
            _lst_Factura_Linea_Precio = value
        End Set
    End Property

    ''' <summary>The receipt lines that pay this line's invoice.</summary>
    Private _lst_ReciboLinea As List(Of recibo_linea)
    Public Property lst_ReciboLinea As List(Of recibo_linea)
        Get
            ' Keyed by factura_id, not by this line's id, so every line of one invoice loads the
            ' same receipt lines. The result is queried on the first read and kept until the
            ' setter replaces it.
            If _lst_ReciboLinea Is Nothing Then _lst_ReciboLinea = recibo_linea.FillListByFacturaId(factura_id, getConn)
            Return _lst_ReciboLinea
        End Get
        Set(value As List(Of recibo_linea))
            _lst_ReciboLinea = value
        End Set
    End Property

    Public ReadOnly Property v_Subtotal As Decimal
        Get
            ' IVA included, and bonificacion is a total amount taken off once. For example, 3 ×
            ' 100 less a bonificacion of 20 gives 280.
            Return precio * cantidad - bonificacion
        End Get
    End Property

    Public ReadOnly Property v_PrecioSinIva As Decimal
        Get
            ' Takes IVA out of the gross price: with iva 21 and precio 121 the result is 100. An
            ' iva of 0 leaves the price unchanged.
            Return precio / (1 + iva / 100)
        End Get
    End Property

    Public ReadOnly Property v_BonificacionSinIva As Decimal
        Get
            ' Same IVA removal, applied to the discount amount.
            Return bonificacion / (1 + iva / 100)
        End Get
    End Property

    Public ReadOnly Property v_SubtotalBruto As Decimal
        Get
            ' Net subtotal built from the two values above. With precio 121, cantidad 2,
            ' bonificacion 12.1 and iva 21, it gives 100×2 − 10 = 190.
            Return v_PrecioSinIva * cantidad - v_BonificacionSinIva
        End Get
    End Property

    Public ReadOnly Property v_FacturaNro As String
        Get
            ' Loads the parent invoice through Factura to read its number.
            Return Factura.nro_factura
        End Get
    End Property

    Public Shared Function FillListByFacturaIDS(ids As List(Of Integer), conn As MySql.Data.MySqlClient.MySqlConnection) As List(Of factura_linea)
        ' Bulk load by factura_id, used by factura.CargarRelaciones for a whole list of invoices.
        Return FillListByColumna("factura_id", ids, conn)
    End Function
End Class
