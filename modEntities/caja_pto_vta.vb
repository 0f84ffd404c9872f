''' <summary>A point of sale linked to a cash register.</summary>
Public Class caja_pto_vta
    Inherits ClsEntidadBase(Of caja_pto_vta)

    Public Property caja_id As Integer
    Public Property pto_vta_id As Integer

    Private _Pto_vta As pto_vta
    Public Property Pto_vta As pto_vta
        Get
            Return Navegar(_Pto_vta, pto_vta_id)
        End Get
        Set(value As pto_vta)
            _Pto_vta = value
        End Set
    End Property
End Class
