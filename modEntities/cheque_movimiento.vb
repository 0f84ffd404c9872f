Public Class cheque_movimiento
    Inherits ClsEntidadBase(Of cheque_movimiento)

    ' needed by prov
    Public Property cheque_id As Integer
    Public Property pago_prov_id As Integer

    Private _Cheque As cheque
    Public Property Cheque As cheque
        Get
            Return Navegar(_Cheque, cheque_id)
        End Get
        Set(value As cheque)
            _Cheque = value
        End Set
    End Property
End Class
