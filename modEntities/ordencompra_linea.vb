''' <summary>A line of a purchase order.</summary>
Public Class ordencompra_linea
    Inherits ClsEntidadBase(Of ordencompra_linea)

    Public Property ordencompra_id As Integer
End Class
