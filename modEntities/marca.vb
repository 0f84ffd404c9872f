''' <summary>A brand of fiscal printers and posnets.</summary>
Public Class marca
    Inherits ClsEntidadBase(Of marca)

    Public Property nombre As String
End Class
