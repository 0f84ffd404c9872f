''' <summary>Links a merchant number to a posnet.</summary>
Public Class tarjeta_comercio_posnet
    Inherits ClsEntidadBase(Of tarjeta_comercio_posnet)

    ''' <summary>
    ''' The two ids form the link. Only the merchant side has a navigation property here, and
    ''' posnet_id stays a bare id.
    ''' </summary>
    Public Property tarjeta_comercio_id As Integer
    Public Property posnet_id As Integer

    Private _tarjeta_comercio As tarjeta_comercio
    Public Property tarjeta_comercio As tarjeta_comercio
        Get
            Return Navegar(_tarjeta_comercio, tarjeta_comercio_id)
        End Get
        Set(value As tarjeta_comercio)
            _tarjeta_comercio = value
        End Set
    End Property
End Class
