''' <summary>A payment to a supplier, made for a payment order with one payment method.</summary>
Public Class pago_prov
    Inherits ClsEntidadBase(Of pago_prov)

    Public Property fecha As Date
    Public Property forma_pago_id As Integer
    Public Property importe As Decimal
    ''' <summary>What the payment settles in the currency of the order line it pays.</summary>
    Public Property apagar As Decimal
    Public Property cotizacion As Decimal
    Public Property conciliado As Boolean
    Public Property proceso_id As Integer
    Public Property orden_pago_id As Integer

    Private _Forma_pago As forma_pago
    Public Property Forma_pago As forma_pago
        Get
            Return Navegar(_Forma_pago, forma_pago_id)
        End Get
        Set(value As forma_pago)
            _Forma_pago = value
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

    Private _ChequeMovimiento As cheque_movimiento
    ''' <summary>The cheque movement of this payment, or a new one to fill.</summary>
    Public Property ChequeMovimiento As cheque_movimiento
        Get
            If _ChequeMovimiento Is Nothing Then
                Dim lst As List(Of cheque_movimiento) = Nothing
                _ChequeMovimiento = If(Listar(lst, "pago_prov_id").FirstOrDefault(), New cheque_movimiento)
            End If
            Return _ChequeMovimiento
        End Get
        Set(value As cheque_movimiento)
            _ChequeMovimiento = value
        End Set
    End Property

    Private _Pago_prov_cuenta As pago_prov_cuenta
    ''' <summary>The bank account the payment went through, or a new one to fill.</summary>
    Public Property Pago_prov_cuenta As pago_prov_cuenta
        Get
            If _Pago_prov_cuenta Is Nothing Then
                Dim lst As List(Of pago_prov_cuenta) = Nothing
                _Pago_prov_cuenta = If(Listar(lst, "pago_prov_id").FirstOrDefault(), New pago_prov_cuenta)
            End If
            Return _Pago_prov_cuenta
        End Get
        Set(value As pago_prov_cuenta)
            _Pago_prov_cuenta = value
        End Set
    End Property

    Private _lst_PagoProvProceso As List(Of pago_prov_proceso)
    Public Property lst_PagoProvProceso As List(Of pago_prov_proceso)
        Get
            Return Listar(_lst_PagoProvProceso, "pago_prov_id")
        End Get
        Set(value As List(Of pago_prov_proceso))
            _lst_PagoProvProceso = value
        End Set
    End Property

    Private _v_lst_Billete As List(Of billete)
    ''' <summary>Not saved here: the notes handed over with a cash payment.</summary>
    Public Property v_lst_Billete As List(Of billete)
        Get
            If _v_lst_Billete Is Nothing Then _v_lst_Billete = New List(Of billete)
            Return _v_lst_Billete
        End Get
        Set(value As List(Of billete))
            _v_lst_Billete = value
        End Set
    End Property

    ''' <summary>The currency the payment is quoted in: that of its payment method.</summary>
    Public ReadOnly Property v_monedaCotizacion As moneda
        Get
            Return Forma_pago.Moneda
        End Get
    End Property

    ''' <summary>The amount in pesos, at the rate of the payment method's currency.</summary>
    Public ReadOnly Property ImportePeso As Decimal
        Get
            Return Math.Round(v_monedaCotizacion.Cotizar(importe), 2)
        End Get
    End Property

    ''' <summary>apagar in pesos, at the payment's own rate when it has one.</summary>
    Public ReadOnly Property v_APagarPeso As Decimal
        Get
            If cotizacion <> 0 Then Return Math.Round(apagar * cotizacion, 2)
            Return Math.Round(v_monedaCotizacion.Cotizar(apagar), 2)
        End Get
    End Property

    Public ReadOnly Property MonedaImporte As String
        Get
            Return v_monedaCotizacion.simbolo & " " & importe.ToString("N2")
        End Get
    End Property

    Public ReadOnly Property nombre_forma_pago As String
        Get
            Return Forma_pago.nombre
        End Get
    End Property

    ''' <summary>The due date of the payment's cheque; empty when it is not a cheque.</summary>
    Public ReadOnly Property vencimiento_cheque As Date?
        Get
            If ChequeMovimiento.Cheque.vencimiento <= #1/1/1900# Then Return Nothing
            Return ChequeMovimiento.Cheque.vencimiento
        End Get
    End Property
End Class
