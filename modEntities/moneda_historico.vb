''' <summary>A currency's rate as it was set, and by whom.</summary>
Public Class moneda_historico
    Inherits ClsEntidadBase(Of moneda_historico)

    Public Property moneda_id As Integer
    Public Property cotizacion As Decimal
    Public Property usuario_id As Integer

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
