''' <summary>A payment collected through a digital account (PAGOTIC and the like).</summary>
Public Class pago_digital
    Inherits ClsEntidadBase(Of pago_digital)

    ''' <summary>
    ''' pago.PagoDigital finds this row by pago_id, and falls back to a blank one when none exists.
    ''' </summary>
    Public Property pago_id As Integer
    Public Property cuenta_digital_id As Integer
    Public Property fecha_pago As Date
    Public Property importe_bruto As Decimal
    ''' <summary>
    ''' Kept next to importe_bruto; no net amount is stored in this row.
    ''' </summary>
    Public Property importe_comision As Decimal
    Public Property nro_cupon As String
    ''' <summary>True once its accounting entry was booked.</summary>
    Public Property registrado As Boolean

    ''' <summary>
    ''' Another name for registrado: reading or writing either changes the same value.
    ''' </summary>
    Public Property vRegistrado As Boolean
        Get
            Return registrado
        End Get
        Set(value As Boolean)
            registrado = value
        End Set
    End Property

    Private _Pago As pago
    Public Property Pago As pago
        Get
            Return Navegar(_Pago, pago_id)
        End Get
        Set(value As pago)
            _Pago = value
        End Set
    End Property

    Private _Cuenta_digital As cuenta_digital
    Public Property Cuenta_digital As cuenta_digital
        Get
            Return Navegar(_Cuenta_digital, cuenta_digital_id)
        End Get
        Set(value As cuenta_digital)
            _Cuenta_digital = value
        End Set
    End Property
End Class
