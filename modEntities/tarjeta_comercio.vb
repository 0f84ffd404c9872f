''' <summary>A merchant number of the company with a card, used on some posnets.</summary>
Public Class tarjeta_comercio
    Inherits ClsEntidadBase(Of tarjeta_comercio)

    Public Property tarjeta_id As Integer
    Public Property nro_comercio As String

    Private _Tarjeta As tarjeta
    Public Property Tarjeta As tarjeta
        Get
            Return Navegar(_Tarjeta, tarjeta_id)
        End Get
        Set(value As tarjeta)
            _Tarjeta = value
        End Set
    End Property

    Private _lst_TarjetacomercioPosnet As List(Of tarjeta_comercio_posnet)
    Public Property lst_TarjetacomercioPosnet As List(Of tarjeta_comercio_posnet)
        Get
            ' The posnet links are the tarjeta_comercio_posnet rows that carry this merchant's id.
            Return Listar(_lst_TarjetacomercioPosnet, "tarjeta_comercio_id")
        End Get
        Set(value As List(Of tarjeta_comercio_posnet))
            _lst_TarjetacomercioPosnet = value
        End Set
    End Property

    ''' <summary>The plans of its card.</summary>
    Public ReadOnly Property lst_TarjetaCobro As List(Of tarjeta_cobro)
        Get
            ' Goes through the Tarjeta navigation. Plans belong to the card, so every merchant
            ' number of the same card lists the same plans.
            Return Tarjeta.lst_TarjetaCobro
        End Get
    End Property
End Class
