''' <summary>A service sold on invoices (REFINANCIACION, INTERES MORA...); adicional "porcentaje".</summary>
Public Class servicio
    Inherits ClsEntidadBase(Of servicio)

    Public Property tipo As String
    Public Property descripcion As String
    Public Property aplicable As String
    Public Property detalle As String
    Public Property cuenta_id As Integer
End Class
