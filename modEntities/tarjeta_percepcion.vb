''' <summary>A kind of cost or perception card companies charge on coupons.</summary>
Public Class tarjeta_percepcion
    Inherits ClsEntidadBase(Of tarjeta_percepcion)

    Public Property descripcion As String
End Class
