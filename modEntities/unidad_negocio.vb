''' <summary>A business unit and the income account of its services.</summary>
Public Class unidad_negocio
    Inherits ClsEntidadBase(Of unidad_negocio)

    Public Property nombre As String
    Public Property cuenta_id As Integer
End Class
