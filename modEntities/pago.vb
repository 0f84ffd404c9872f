''' <summary>A payment of an invoice or receipt, with the detail row of its type (card, cheque, cta cte...).</summary>
Public Class pago
    Inherits ClsEntidadBase(Of pago)

    ''' <summary>
    ''' When recibo_id &gt; 0, vCliente and conciliado read the recibo; otherwise they read the
    ''' factura.
    ''' </summary>
    Public Property recibo_id As Integer
    Public Property factura_id As Integer
    Public Property proceso_id As Integer
    ''' <summary>
    ''' The method's currency decides whether ImportePesos converts importe.
    ''' </summary>
    Public Property forma_pago_id As Integer
    Public Property importe As Decimal
    Public Property vuelto As Boolean
    ''' <summary>Surcharge as a percentage of importe.</summary>
    Public Property recargo As Decimal

    Private _Forma_pago As forma_pago
    Public Property Forma_pago As forma_pago
        Get
            Return Navegar(_Forma_pago, forma_pago_id)
        End Get
        Set(value As forma_pago)
            _Forma_pago = value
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

    Private _Recibo As recibo
    Public Property Recibo As recibo
        Get
            Return Navegar(_Recibo, recibo_id)
        End Get
        Set(value As recibo)
            _Recibo = value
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

    ''' <summary>The detail row of type E that points to this payment by pago_id, or a new one.</summary>
    Private Function Detalle(Of E As {ClsEntidadBase(Of E), New})(ByRef campo As E) As E
        ' Only the first read queries; after that, the cached field is returned.
        If campo Is Nothing Then
            Dim lista As List(Of E) = Nothing
            ' The list is a local, so only the first matching row is kept and any further rows are
            ' discarded.
            campo = Listar(lista, "pago_id").FirstOrDefault()
            ' A payment without a row of this type gets a blank E, so the detail properties never
            ' return Nothing. Because campo is ByRef, the blank object is stored in the backing
            ' field and reused on later reads.
            If campo Is Nothing Then campo = New E
        End If
        Return campo
    End Function

    Private _PagoTarjeta As pago_tarjeta
    Public Property PagoTarjeta As pago_tarjeta
        Get
            Return Detalle(_PagoTarjeta)
        End Get
        Set(value As pago_tarjeta)
            _PagoTarjeta = value
        End Set
    End Property

    Private _PagoCtaCte As pago_ctacte
    Public Property PagoCtaCte As pago_ctacte
        Get
            Return Detalle(_PagoCtaCte)
        End Get
        Set(value As pago_ctacte)
            _PagoCtaCte = value
        End Set
    End Property

    Private _PagoCuenta As pago_cuenta
    Public Property PagoCuenta As pago_cuenta
        Get
            Return Detalle(_PagoCuenta)
        End Get
        Set(value As pago_cuenta)
            _PagoCuenta = value
        End Set
    End Property

    Private _PagoRetencion As pago_retencion
    Public Property PagoRetencion As pago_retencion
        Get
            Return Detalle(_PagoRetencion)
        End Get
        Set(value As pago_retencion)
            _PagoRetencion = value
        End Set
    End Property

    Private _PagoDigital As pago_digital
    Public Property PagoDigital As pago_digital
        Get
            Return Detalle(_PagoDigital)
        End Get
        Set(value As pago_digital)
            _PagoDigital = value
        End Set
    End Property

    Private _PagoVale As pago_vale
    Public Property PagoVale As pago_vale
        Get
            Return Detalle(_PagoVale)
        End Get
        Set(value As pago_vale)
            _PagoVale = value
        End Set
    End Property

    Private _ChequeMovimiento As cheque_movimiento
    Public Property ChequeMovimiento As cheque_movimiento
        Get
            Return Detalle(_ChequeMovimiento)
        End Get
        Set(value As cheque_movimiento)
            _ChequeMovimiento = value
        End Set
    End Property

    Private _v_lst_Billete As List(Of billete)
    Public Property v_lst_Billete As List(Of billete)
        Get
            ' Created empty on first read and not loaded here, so callers can add banknotes
            ' without a null check.
            If _v_lst_Billete Is Nothing Then _v_lst_Billete = New List(Of billete)
            Return _v_lst_Billete
        End Get
        Set(value As List(Of billete))
            _v_lst_Billete = value
        End Set
    End Property

    ''' <summary>importe in pesos, through the payment method's currency.</summary>
    Public ReadOnly Property ImportePesos As Decimal
        Get
            ' A moneda_id of 0 or 1 is taken as pesos and returned as is; any other currency goes
            ' through Moneda.Cotizar.
            If Forma_pago.moneda_id <= 1 Then Return importe
            Return Forma_pago.Moneda.Cotizar(importe)
        End Get
    End Property

    Public ReadOnly Property vImportePeso As Decimal
        Get
            Return ImportePesos
        End Get
    End Property

    ''' <summary>importe plus the surcharge percentage.</summary>
    Public ReadOnly Property v_total As Decimal
        Get
            ' Stays in the payment's own currency: importe 1000 with recargo 10 gives 1000 + 100 =
            ' 1100.
            Return importe + importe * recargo / 100
        End Get
    End Property

    ''' <summary>The surcharge amount in pesos.</summary>
    Public ReadOnly Property vRecargoPesos As Decimal
        Get
            ' Computed in pesos, unlike v_total: ImportePesos 2000 with recargo 5 gives 100.
            Return ImportePesos * recargo / 100
        End Get
    End Property

    ''' <summary>Each instalment of a cta cte payment, in pesos, rounded.</summary>
    Public ReadOnly Property v_importe_cuota As Decimal
        Get
            ' A cuotas value of 0 or 1 means a single payment of the whole amount; this is also
            ' the case for a blank pago_ctacte created by Detalle.
            If PagoCtaCte.cuotas <= 1 Then Return ImportePesos
            ' Example: 100 in 3 instalments gives 33.333, which rounds to 33.33; with
            ' AwayFromZero, a value ending in .005 rounds up.
            Return Math.Round(ImportePesos / PagoCtaCte.cuotas, 2, MidpointRounding.AwayFromZero)
        End Get
    End Property

    ''' <summary>The first instalment takes the rounding difference.</summary>
    Public ReadOnly Property PrimerCuota As Decimal
        Get
            If PagoCtaCte.cuotas <= 1 Then Return ImportePesos
            ' Example: 100 − 33.33 * 2 = 33.34, so the first instalment plus the others adds up to
            ' ImportePesos exactly.
            Return ImportePesos - v_importe_cuota * (PagoCtaCte.cuotas - 1)
        End Get
    End Property

    Public ReadOnly Property v_PrimerVencimiento As Date
        Get
            Return PagoCtaCte.vencimiento
        End Get
    End Property

    Public ReadOnly Property vFormaPago As String
        Get
            Return Forma_pago.nombre
        End Get
    End Property

    Public ReadOnly Property vCliente As cliente
        Get
            ' A payment with a recibo takes the recibo's client, even when factura_id is also set.
            If recibo_id > 0 Then Return Recibo.Cliente
            Return Factura.Cliente
        End Get
    End Property

    Public ReadOnly Property lote As Integer
        Get
            Return PagoTarjeta.Lote_.nro_lote
        End Get
    End Property

    Public ReadOnly Property cupon As Integer
        Get
            Return PagoTarjeta.cupon
        End Get
    End Property

    Public ReadOnly Property conciliado As Boolean
        Get
            If recibo_id > 0 Then Return Recibo.conciliado
            Return Factura.conciliado
        End Get
    End Property

    ''' <summary>A copy of the payment with copies of its detail rows.</summary>
    Public Function CloneAll() As pago
        Dim p = Clone()
        ' Shared by reference with this payment rather than copied.
        p.Forma_pago = Forma_pago
        ' Reading each detail property runs Detalle, which may query and cache a row, or a blank
        ' one, on this payment as well.
        p.PagoTarjeta = PagoTarjeta.Clone()
        p.PagoCtaCte = PagoCtaCte.Clone()
        p.PagoCuenta = PagoCuenta.Clone()
        p.PagoRetencion = PagoRetencion.Clone()
        p.PagoDigital = PagoDigital.Clone()
        p.PagoVale = PagoVale.Clone()
        p.ChequeMovimiento = ChequeMovimiento.Clone()
        ' A new list holds the same billete objects: adding or removing on the copy leaves this
        ' list as it is, but the banknotes themselves are shared.
        p.v_lst_Billete = New List(Of billete)(v_lst_Billete)
        Return p
    End Function

    ''' <summary>
    ''' Loads the payments of several invoices in one call; the caller must group them by
    ''' factura_id.
    ''' </summary>
    Friend Shared Function FillListByFacturaIds(ids As List(Of Integer), conn As MySql.Data.MySqlClient.MySqlConnection) As List(Of pago)
        Return FillListByColumna("factura_id", ids, conn)
    End Function
End Class
