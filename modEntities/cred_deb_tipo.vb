''' <summary>A type of credit or debit note with its account.</summary>
Public Class cred_deb_tipo
    Inherits ClsEntidadBase(Of cred_deb_tipo)

    Public Property descripcion As String
    Public Property aplicable As String
    Public Property tipo_nota As String
    Public Property cuenta_id As Integer

    Private _Cuenta As cuenta
    Public Property Cuenta As cuenta
        Get
            Return Navegar(_Cuenta, cuenta_id)
        End Get
        Set(value As cuenta)
            _Cuenta = value
        End Set
    End Property
End Class
