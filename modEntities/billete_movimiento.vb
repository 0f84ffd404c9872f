''' <summary>A banknote entering (INGRESO) or leaving (EGRESO) a branch in a process.</summary>
Public Class billete_movimiento
    Inherits ClsEntidadBase(Of billete_movimiento)

    Public Property tipo As String
    Public Property proceso_id As Integer
    Public Property sucursal_id As Integer
    Public Property billete_id As Integer

    Private _Billete As billete
    Public Property Billete As billete
        Get
            Return Navegar(_Billete, billete_id)
        End Get
        Set(value As billete)
            _Billete = value
        End Set
    End Property
End Class
