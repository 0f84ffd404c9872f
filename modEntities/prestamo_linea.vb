''' <summary>A line of a loan: an amount in one payment form (cash, metal or a cheque).</summary>
Public Class prestamo_linea
    Inherits ClsEntidadBase(Of prestamo_linea)

    Public Property prestamo_id As Integer
    Public Property forma_pago_id As Integer
    Public Property importe As Decimal

    Private _Prestamo As prestamo
    Public Property Prestamo As prestamo
        Get
            Return Navegar(_Prestamo, prestamo_id)
        End Get
        Set(value As prestamo)
            _Prestamo = value
        End Set
    End Property

    Private _Forma_pago As forma_pago
    Public Property Forma_pago As forma_pago
        Get
            Return Navegar(_Forma_pago, forma_pago_id)
        End Get
        Set(value As forma_pago)
            _Forma_pago = value
        End Set
    End Property

    Private _v_ChequeMovimiento As cheque_movimiento
    ''' <summary>The cheque movement of the line: a new one, of the cheque of the last one saved if any (receiving adds a movement).</summary>
    Public Property v_ChequeMovimiento As cheque_movimiento
        Get
            If _v_ChequeMovimiento Is Nothing Then
                Dim lst As List(Of cheque_movimiento) = Nothing
                _v_ChequeMovimiento = New cheque_movimiento With {.cheque_id = Listar(lst, "prestamo_linea_id").OrderBy(Function(m) m.id).Select(Function(m) m.cheque_id).LastOrDefault()}
            End If
            Return _v_ChequeMovimiento
        End Get
        Set(value As cheque_movimiento)
            _v_ChequeMovimiento = value
        End Set
    End Property

    ''' <summary>The amount in pesos.</summary>
    Public ReadOnly Property v_ImportePeso As Decimal
        Get
            Return Forma_pago.Moneda.Cotizar(importe)
        End Get
    End Property

    Public ReadOnly Property v_FormaPago As String
        Get
            Return Forma_pago.nombre
        End Get
    End Property

    Public ReadOnly Property v_ChequeDetalle As String
        Get
            If Not Forma_pago.tipo.ToUpper().Contains("CHEQUE") Then Return ""
            Return v_ChequeMovimiento.Cheque.nro_cheque
        End Get
    End Property
End Class
