''' <summary>An account of the plan de cuentas.</summary>
Public Class cuenta
    Inherits ClsEntidadBase(Of cuenta)

    Public Property descripcion As String
    ' needed by caja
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
