''' <summary>An expense type with its accounting account.</summary>
Public Class gasto_tipo
    Inherits ClsEntidadBase(Of gasto_tipo)

    Public Property descripcion As String
    Public Property pertenece As String
    ''' <summary>
    ''' Cuenta and Cuenta_Descripcion go through this id.
    ''' </summary>
    Public Property cuenta_id As Integer
    Public Property centro_costo_id As Integer
    Public Property baja As Boolean

    Private _Cuenta As cuenta
    Public Property Cuenta As cuenta
        Get
            Return Navegar(_Cuenta, cuenta_id)
        End Get
        Set(value As cuenta)
            _Cuenta = value
        End Set
    End Property

    Public ReadOnly Property Cuenta_Descripcion As String
        Get
            Return Cuenta.descripcion
        End Get
    End Property

    ''' <summary>True when no row uses this type.</summary>
    Public ReadOnly Property Deleteable As Boolean
        Get
            ' Computed again on every read by the inherited TieneReferencias; the result is never
            ' stored, so it reflects the rows present when it is read.
            Return Not TieneReferencias()
        End Get
    End Property
End Class
