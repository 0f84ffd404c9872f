''' <summary>A client category; adicional FORMAS_PAGO lists the payment method ids it allows.</summary>
Public Class cliente_cat
    Inherits ClsEntidadBase(Of cliente_cat)

    Public Property nombre As String
End Class
