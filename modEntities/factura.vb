Imports MySql.Data.MySqlClient

''' <summary>An invoice (sale or purchase), credit or debit note, or pre-invoice, with its lines and payments.</summary>
Public Class factura
    Inherits ClsEntidadBase(Of factura)

    Public Property nro_factura As String
    ''' <summary>The letter or kind shown before the number (A, B, X...).</summary>
    Public Property tipo As String
    ''' <summary>VENTA, COMPRA, NOTA DE CREDITO, NOTA DE DEBITO, PREFACTURA...</summary>
    Public Property tipo_factura As String
    Public Property fecha As Date
    Public Property vencimiento As Date
    Public Property sucursal_id As Integer
    Public Property entidad_id As Integer
    Public Property usuario_id As Integer
    Public Property pto_vta_id As Integer
    Public Property conciliado As Boolean
    Public Property observacion As String
    Public Property proceso_id As Integer
    Public Property comunicacion_linea_id As Integer
    ''' <summary>The pre-invoice this invoice was made from.</summary>
    Public Property prefactura_id As Integer

    Private _Prefactura As factura
    ''' <summary>
    ''' Self-reference: prefactura_id points at another factura row, loaded through Navegar.
    ''' </summary>
    Public Property Prefactura As factura
        Get
            Return Navegar(_Prefactura, prefactura_id)
        End Get
        Set(value As factura)
            _Prefactura = value
        End Set
    End Property

    ''' <summary>The client is the invoice's entity (a cliente's id is its entidad id).</summary>
    Private _Cliente As cliente
    Public Property Cliente As cliente
        Get
            Return Navegar(_Cliente, entidad_id)
        End Get
        Set(value As cliente)
            _Cliente = value
        End Set
    End Property

    Private _Entidad As entidad
    ''' <summary>
    ''' Entidad and Cliente both navigate by entidad_id but keep separate backing fields, so
    ''' assigning one does not change the other.
    ''' </summary>
    Public Property Entidad As entidad
        Get
            Return Navegar(_Entidad, entidad_id)
        End Get
        Set(value As entidad)
            _Entidad = value
        End Set
    End Property

    Private _Usuario As usuario
    Public Property Usuario As usuario
        Get
            Return Navegar(_Usuario, usuario_id)
        End Get
        Set(value As usuario)
            _Usuario = value
        End Set
    End Property

    Private _Sucursal As sucursal
    Public Property Sucursal As sucursal
        Get
            Return Navegar(_Sucursal, sucursal_id)
        End Get
        Set(value As sucursal)
            _Sucursal = value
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

    Private _lst_FacturaLinea As List(Of factura_linea)
    ''' <summary>
    ''' Lines by factura_id. v_TotalFactura, v_TotalFacturaBruto and getDeudaReal all read this
    ''' list, and CargarRelaciones fills it in bulk for many invoices.
    ''' </summary>
    Public Property lst_FacturaLinea As List(Of factura_linea)
        Get
            Return Listar(_lst_FacturaLinea, "factura_id")
        End Get
        Set(value As List(Of factura_linea))
            _lst_FacturaLinea = value
        End Set
    End Property

    Private _lst_Pago As List(Of pago)
    ''' <summary>
    ''' Payments by factura_id, read by getDeudaReal. CargarRelaciones fills this list only when
    ''' asked for payments.
    ''' </summary>
    Public Property lst_Pago As List(Of pago)
        Get
            Return Listar(_lst_Pago, "factura_id")
        End Get
        Set(value As List(Of pago))
            _lst_Pago = value
        End Set
    End Property

    Private _lst_PagoDetalle As List(Of pago_detalle)
    Public Property lst_PagoDetalle As List(Of pago_detalle)
        Get
            Return Listar(_lst_PagoDetalle, "factura_id")
        End Get
        Set(value As List(Of pago_detalle))
            _lst_PagoDetalle = value
        End Set
    End Property

    Private _lst_FacturaImpuesto As List(Of factura_impuesto)
    Public Property lst_FacturaImpuesto As List(Of factura_impuesto)
        Get
            Return Listar(_lst_FacturaImpuesto, "factura_id")
        End Get
        Set(value As List(Of factura_impuesto))
            _lst_FacturaImpuesto = value
        End Set
    End Property

    Private _lst_FacturasCalculadoras As List(Of FacturaCalculadora)
    ''' <summary>
    ''' Calculations linked by factura_id. CargarRelaciones also fills these in bulk, and
    ''' FillListByFacturasConSaldo looks at their tipo in SQL.
    ''' </summary>
    Public Property lst_FacturasCalculadoras As List(Of FacturaCalculadora)
        Get
            Return Listar(_lst_FacturasCalculadoras, "factura_id")
        End Get
        Set(value As List(Of FacturaCalculadora))
            _lst_FacturasCalculadoras = value
        End Set
    End Property

    Public ReadOnly Property v_isPreFactura As Boolean
        Get
            ' Compared after trimming and upper-casing, so case and surrounding spaces in the
            ' stored text do not matter.
            Return tipo_factura.Trim().ToUpper() = "PREFACTURA"
        End Get
    End Property

    Public ReadOnly Property AyNentidad As String
        Get
            ' This property and vEntidadApeYNom both load the entity through Entidad and return
            ' its ApeyNom.
            Return Entidad.ApeyNom
        End Get
    End Property

    Public ReadOnly Property vEntidadApeYNom As String
        Get
            Return Entidad.ApeyNom
        End Get
    End Property

    Public ReadOnly Property v_PrefijoTipoNro As String
        Get
            ' Trimmed so an empty tipo leaves no leading space. For example, tipo "B" and number
            ' "0001-00000042" give "B 0001-00000042".
            Return (tipo & " " & nro_factura).Trim()
        End Get
    End Property

    Public ReadOnly Property vNroComprobanteContable As String
        Get
            Return v_PrefijoTipoNro
        End Get
    End Property

    Public ReadOnly Property v_TotalFactura As Decimal
        Get
            ' Sums each line's precio*cantidad-bonificacion, IVA included, over every line
            ' whatever its currency. For example, lines of 2×100−10 and 1×50 total 240.
            Return lst_FacturaLinea.Sum(Function(l) l.v_Subtotal)
        End Get
    End Property

    Public ReadOnly Property v_TotalFacturaBruto As Decimal
        Get
            ' Same sum, with IVA taken out of both price and discount on each line.
            Return lst_FacturaLinea.Sum(Function(l) l.v_SubtotalBruto)
        End Get
    End Property

    ''' <summary>What the invoice still owes: the debe minus haber of its ledger lines.</summary>
    Public ReadOnly Property importe_saldo As Decimal
        Get
            ' An unsaved invoice returns 0 without querying the ledger.
            If id = 0 Then Return 0
            ' Debe minus haber over every ledger line of the invoice, whatever the account. A debe
            ' of 1000 and a haber of 400 leave 600, and a Nothing result from Escalar gives 0.
            Return CDec(If(Escalar("SELECT SUM(debe - haber) FROM libro_diario WHERE factura_id = @p0", getConn, id), 0D))
        End Get
    End Property

    ''' <summary>The currency the invoice was entered in (adicional).</summary>
    Public Property vMonedaCargaIdAdic As Integer
        Get
            ' Kept in the adicionales under moneda_carga_id, the same key the setter writes. An
            ' absent value reads as 0.
            Return CInt(If(getAdicional("moneda_carga_id"), 0))
        End Get
        Set(value As Integer)
            setAdicional("moneda_carga_id", value)
        End Set
    End Property

    ''' <summary>What the invoice owes in that currency: its lines in it less its payments in it.</summary>
    Public Function getDeudaReal(moneda As moneda) As Decimal
        ' Lines are matched by their own moneda_id, and payments by their Forma_pago's currency.
        ' For example, lines of 500 and 200 in that currency with one payment of 300 leave 400;
        ' lines and payments in other currencies are ignored.
        Return lst_FacturaLinea.Where(Function(l) l.moneda_id = moneda.id).Sum(Function(l) l.v_Subtotal) -
               lst_Pago.Where(Function(p) p.Forma_pago.moneda_id = moneda.id).Sum(Function(p) p.importe)
    End Function

    ''' <summary>The next number for this kind of invoice of the same entity.</summary>
    Public Function ReturnLastNroEntidad() As Integer
        ' SUBSTRING_INDEX keeps the text after the last "-" of nro_factura, or the whole text when
        ' there is none. The cast to UNSIGNED makes "10" count above "9", and MAX plus 1 gives the
        ' next number. When Escalar returns Nothing the sequence starts at 1.
        Return CInt(If(Escalar("SELECT MAX(CAST(SUBSTRING_INDEX(nro_factura, '-', -1) AS UNSIGNED)) FROM factura WHERE entidad_id = @p0 AND tipo = @p1 AND tipo_factura = @p2",
                               getConn, entidad_id, tipo, tipo_factura), 0)) + 1
    End Function

    ''' <summary>The next number of a branch's point of sale for that kind and colour of invoice.</summary>
    Public Function ReturnLastNro(sucursal_id As Integer, tipo As String, conciliado As Boolean, pto_vta_id As Integer, tipo_factura As String) As Integer
        ' Same extraction as ReturnLastNroEntidad, but counted per branch, tipo, conciliado flag,
        ' point of sale and tipo_factura, so each combination keeps its own sequence. The
        ' parameters shadow the instance properties, so the invoice's own values play no part
        ' here.
        Return CInt(If(Escalar("SELECT MAX(CAST(SUBSTRING_INDEX(nro_factura, '-', -1) AS UNSIGNED)) FROM factura WHERE sucursal_id = @p0 AND tipo = @p1 AND conciliado = @p2 AND pto_vta_id = @p3 AND tipo_factura = @p4",
                               getConn, sucursal_id, tipo, conciliado, pto_vta_id, tipo_factura), 0)) + 1
    End Function

    ''' <summary>
    ''' Sale invoices dated desde..hasta with a balance left in those accounts (or with a card
    ''' reconciliation calculation), of the user and entity (0: any). sucursal_id and pto_vta_id
    ''' (0: any) narrow them; moneda_id (0: any) keeps those with lines in that currency.
    ''' </summary>
    Public Shared Function FillListByFacturasConSaldo(conn As MySqlConnection, desde As Date, hasta As Date, sucursal_id As Integer, pto_vta_id As Integer,
                                                      moneda_id As Integer, lstCuentaId As List(Of Integer), usuario_id As Integer, entidad_id As Integer) As List(Of factura)
        ' These eight values bind to @p0 through @p7 in this order. Account ids are appended after
        ' them, so their markers start at @p8.
        Dim valores As New List(Of Object) From {FechaFiltro(desde), FechaFiltro(hasta), sucursal_id, pto_vta_id, moneda_id, usuario_id, entidad_id, CInt(FacturaCalculadora.TipoCalculo.CONCILIACION_PAGO_TARJETA_CREDITO)}
        ' With no accounts given, this condition is always true, so the balance covers every
        ' ledger line of the invoice.
        Dim cuentas = "1 = 1"
        If lstCuentaId IsNot Nothing AndAlso lstCuentaId.Count > 0 Then
            Dim marcas As New List(Of String)
            For Each c In lstCuentaId
                ' Each marker is named from the list's count before its value is added, which
                ' keeps marker and value aligned. Three accounts get @p8, @p9 and @p10.
                marcas.Add("@p" & valores.Count)
                valores.Add(c)
            Next
            cuentas = "ld.cuenta_id IN (" & String.Join(",", marcas) & ")"
        End If
        ' Each filter reads "@pN = 0 OR ...", so an argument of 0 switches it off. An invoice
        ' qualifies when its ledger balance in the chosen accounts is above 0, or when it has a
        ' calculation of the card-reconciliation type even with nothing owed. The hasta bound is
        ' exclusive at the start of the next day.
        Dim sql = "SELECT f.* FROM factura f WHERE f.tipo_factura IN ('VENTA', 'NOTA DE DEBITO') " &
                  "AND (@p0 IS NULL OR f.fecha >= @p0) AND (@p1 IS NULL OR f.fecha < DATE_ADD(@p1, INTERVAL 1 DAY)) " &
                  "AND (@p2 = 0 OR f.sucursal_id = @p2) AND (@p3 = 0 OR f.pto_vta_id = @p3) " &
                  "AND (@p4 = 0 OR EXISTS (SELECT 1 FROM factura_linea fl WHERE fl.factura_id = f.id AND fl.moneda_id = @p4)) " &
                  "AND (@p5 = 0 OR f.usuario_id = @p5) AND (@p6 = 0 OR f.entidad_id = @p6) " &
                  "AND ((SELECT COALESCE(SUM(ld.debe - ld.haber), 0) FROM libro_diario ld WHERE ld.factura_id = f.id AND " & cuentas & ") > 0 " &
                  "OR EXISTS (SELECT 1 FROM FacturaCalculadora fc WHERE fc.factura_id = f.id AND fc.tipo = @p7)) " &
                  "ORDER BY f.fecha, f.id"
        ' Every value travels as a parameter; only the generated marker names are concatenated
        ' into the SQL.
        Return Consulta(sql, conn, valores.ToArray())
    End Function

    ''' <summary>The entity's purchase invoices not yet in any payment order.</summary>
    Public Shared Function FillListCompraNotPay(entidad_id As Integer, conn As MySqlConnection) As List(Of factura)
        ' LIKE 'COMPRA%' matches every tipo_factura starting with COMPRA. An invoice drops out as
        ' soon as any orden_pago_linea points at it, whatever amount that line covers.
        Return Consulta("SELECT f.* FROM factura f WHERE f.entidad_id = @p0 AND f.tipo_factura LIKE 'COMPRA%' " &
                        "AND NOT EXISTS (SELECT 1 FROM orden_pago_linea opl WHERE opl.factura_id = f.id) ORDER BY f.fecha, f.id", conn, entidad_id)
    End Function

    ''' <summary>Loads the lines of every invoice of the list in one query, and their payments too when conPagos.</summary>
    Public Shared Sub CargarRelaciones(lista As List(Of factura), Optional conn As MySqlConnection = Nothing, Optional conPagos As Boolean = False)
        ' A Nothing or empty list returns at once, before Conexion is called.
        If lista Is Nothing OrElse lista.Count = 0 Then Return
        If conn Is Nothing Then conn = Conexion()
        ' Distinct keeps the id lists short when the same invoice appears twice; every copy still
        ' gets its lists in the loop.
        Dim ids = lista.Select(Function(f) f.id).Distinct().ToList()
        ' One query per relation for the whole list, instead of one per invoice through the lazy
        ' getters.
        Dim lineas = factura_linea.FillListByFacturaIDS(ids, conn)
        Dim calculadoras = FacturaCalculadora.FillListByFacturaIds(ids, conn)
        ' When conPagos is False, payments are not queried and each invoice's lst_Pago is left as
        ' it was.
        Dim pagos = If(conPagos, pago.FillListByFacturaIds(ids, conn), Nothing)
        For Each f In lista
            ' Copied to a local so each lambda compares against this invoice's id.
            Dim fid = f.id
            ' Assigning through the setters fills the backing fields the getters pass to Listar.
            ' An invoice with no matching rows receives the empty list that FindAll returns.
            f.lst_FacturaLinea = lineas.FindAll(Function(l) l.factura_id = fid)
            f.lst_FacturasCalculadoras = calculadoras.FindAll(Function(c) c.factura_id = fid)
            If pagos IsNot Nothing Then f.lst_Pago = pagos.FindAll(Function(p) p.factura_id = fid)
        Next
    End Sub
End Class
