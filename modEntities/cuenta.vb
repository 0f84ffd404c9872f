''' <summary>An account of the plan de cuentas.</summary>
Public Class cuenta
    Inherits ClsEntidadBase(Of cuenta)

    Public Property descripcion As String
    ' needed by banco
    Public Property moneda_id As Integer
End Class
