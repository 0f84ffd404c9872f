''' <summary>A card settlement (liquidación) with its process.</summary>
Public Class tarjeta_liquidacion
    Inherits ClsEntidadBase(Of tarjeta_liquidacion)

    Public Property nro_liquidacion As String
    Public Property tarjeta_id As Integer
    ''' <summary>
    ''' proceso_id ties the settlement to its process, and the card is reached through Tarjeta from
    ''' tarjeta_id.
    ''' </summary>
    Public Property proceso_id As Integer

    Private _Tarjeta As tarjeta
    Public Property Tarjeta As tarjeta
        Get
            Return Navegar(_Tarjeta, tarjeta_id)
        End Get
        Set(value As tarjeta)
            _Tarjeta = value
        End Set
    End Property
End Class
