''' <summary>A digital collection account (payment gateway) with its ledger account.</summary>
Public Class cuenta_digital
    Inherits ClsEntidadBase(Of cuenta_digital)

    Public Property descripcion As String
    Public Property fecha_alta As Date
    Public Property entidad_id As Integer
    Public Property cuenta_id As Integer

    Private _Cuenta As cuenta
    ''' <summary>
    ''' Resolves cuenta_id to the ledger account through Navegar. A cuenta assigned here is the
    ''' object the getter hands to Navegar.
    ''' </summary>
    Public Property Cuenta As cuenta
        Get
            Return Navegar(_Cuenta, cuenta_id)
        End Get
        Set(value As cuenta)
            _Cuenta = value
        End Set
    End Property

    ''' <summary>
    ''' Exposes descripcion unchanged under a second name.
    ''' </summary>
    Public ReadOnly Property v_Descripcion As String
        Get
            Return descripcion
        End Get
    End Property
End Class
