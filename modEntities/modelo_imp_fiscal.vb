''' <summary>A model of fiscal printer of a brand.</summary>
Public Class modelo_imp_fiscal
    Inherits ClsEntidadBase(Of modelo_imp_fiscal)

    Public Property marca As String
    Public Property modelo As String
End Class
