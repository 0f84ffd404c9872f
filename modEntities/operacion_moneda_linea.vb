''' <summary>A payment with which a currency operation was settled.</summary>
Public Class operacion_moneda_linea
    Inherits ClsEntidadBase(Of operacion_moneda_linea)

    Public Property operacion_moneda_id As Integer
    Public Property pago_id As Integer
    ''' <summary>The amount of the operation's currency this line settles.</summary>
    Public Property importe As Decimal
    Public Property cotizacion As Decimal

    Private _Pago As pago
    Public Property Pago As pago
        Get
            Return Navegar(_Pago, pago_id)
        End Get
        Set(value As pago)
            _Pago = value
        End Set
    End Property

    Public ReadOnly Property vImportePago As Decimal
        Get
            Return Pago.importe
        End Get
    End Property

    Public ReadOnly Property vFormaPago As String
        Get
            Return Pago.Forma_pago.nombre
        End Get
    End Property
End Class
