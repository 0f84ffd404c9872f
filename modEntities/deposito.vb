''' <summary>A stock deposit of a branch; a hotel room is one marked in adicionales.</summary>
Public Class deposito
    Inherits ClsEntidadBase(Of deposito)

    Public Property nombre As String
    Public Property sucursal_id As Integer
    ''' <summary>The kind of sector it serves ("VENTA", ...).</summary>
    Public Property sector_tipo As String

    Public ReadOnly Property vSectorTipo As String
        Get
            Return sector_tipo
        End Get
    End Property

    Public ReadOnly Property vEsHabitacionAdic As Boolean
        Get
            Return CBool(If(getAdicional("ES_HABITACION"), False))
        End Get
    End Property
End Class
