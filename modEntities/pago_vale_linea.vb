''' <summary>One instalment of an agreement voucher.</summary>
Public Class pago_vale_linea
    Inherits ClsEntidadBase(Of pago_vale_linea)

    Public Property pago_vale_id As Integer
End Class
