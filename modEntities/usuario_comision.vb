''' <summary>A commission a user earns.</summary>
Public Class usuario_comision
    Inherits ClsEntidadBase(Of usuario_comision)

    Public Property usuario_id As Integer
    Public Property comision_id As Integer
    Public Property baja As Date

    ''' <summary>
    ''' True only for a date after 1/1/1900; both an unset Date (1/1/0001) and exactly 1900-01-01
    ''' count as active.
    ''' </summary>
    Public ReadOnly Property vBaja As Boolean
        Get
            Return baja > #1/1/1900#
        End Get
    End Property

    Private _Comision As comision
    Public Property Comision As comision
        Get
            ' Resolved by Navegar from the backing field and comision_id.
            Return Navegar(_Comision, comision_id)
        End Get
        Set(value As comision)
            _Comision = value
        End Set
    End Property
End Class
