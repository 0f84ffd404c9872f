''' <summary>A state of a communication (INICIADA, FINALIZADA).</summary>
Public Class comunicacion_estado
    Inherits ClsEntidadBase(Of comunicacion_estado)

    Public Property nombre As String
End Class
