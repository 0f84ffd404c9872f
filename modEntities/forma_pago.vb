Public Class forma_pago
    Inherits ClsEntidadBase(Of forma_pago)

    ' needed by prov
    Public Property nombre As String
    Public Property moneda_id As Integer

    Private _Moneda As moneda
    Public Property Moneda As moneda
        Get
            Return Navegar(_Moneda, moneda_id)
        End Get
        Set(value As moneda)
            _Moneda = value
        End Set
    End Property
End Class
