''' <summary>An account of the plan de cuentas.</summary>
Public Class cuenta
    Inherits ClsEntidadBase(Of cuenta)

    Public Property descripcion As String
    Public Property madre_id As Integer
    ''' <summary>"S" when entries may be posted to it.</summary>
    Public Property imputable As String
    Public Property moneda_id As Integer
    ''' <summary>The receivable account that goes with this one.</summary>
    Public Property acobrar As Integer

    Private _Moneda As moneda
    Public Property Moneda As moneda
        Get
            Return Navegar(_Moneda, moneda_id)
        End Get
        Set(value As moneda)
            _Moneda = value
        End Set
    End Property

    Private _lst_FormaPago As List(Of forma_pago)
    Public Property lst_FormaPago As List(Of forma_pago)
        Get
            Return Listar(_lst_FormaPago, "cuenta_id")
        End Get
        Set(value As List(Of forma_pago))
            _lst_FormaPago = value
        End Set
    End Property

    Public ReadOnly Property v_IdDescripcion As String
        Get
            Return id & " - " & descripcion
        End Get
    End Property

    ''' <summary>A balance the caller computes.</summary>
    Public Property v_saldo As Decimal
End Class
