''' <summary>One instalment of what a supplier invoice or an expense owes: cuota, due date, method and amount.</summary>
Public Class pago_detalle
    Inherits ClsEntidadBase(Of pago_detalle)

    Public Property factura_id As Integer
    Public Property gasto_id As Integer
    Public Property forma_pago_id As Integer
    Public Property cuota As Integer
    Public Property vencimiento As Date
    Public Property importe As Decimal

    Private _Forma_pago As forma_pago
    Public Property Forma_pago As forma_pago
        Get
            Return Navegar(_Forma_pago, forma_pago_id)
        End Get
        Set(value As forma_pago)
            _Forma_pago = value
        End Set
    End Property

    Public ReadOnly Property vFormaPago As String
        Get
            Return Forma_pago.nombre
        End Get
    End Property

    ''' <summary>importe in pesos, through the method's currency.</summary>
    Public ReadOnly Property vImportePeso As Decimal
        Get
            If Forma_pago.moneda_id <= 1 Then Return importe
            Return Forma_pago.Moneda.Cotizar(importe)
        End Get
    End Property
End Class
