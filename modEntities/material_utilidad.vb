''' <summary>A margin row of a material: the utilidad up to a quantity.</summary>
Public Class material_utilidad
    Inherits ClsEntidadBase(Of material_utilidad)

    Public Property material_id As Integer
    Public Property cantidad_hasta As Decimal
    Public Property utilidad As Decimal
End Class
