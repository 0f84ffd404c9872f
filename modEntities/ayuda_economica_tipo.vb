''' <summary>A kind of loan (ayuda económica) and the accounts its instalments post to.</summary>
Public Class ayuda_economica_tipo
    Inherits ClsEntidadBase(Of ayuda_economica_tipo)

    Public Property nombre As String
    Public Property cuenta_capital_id As Integer
    Public Property cuenta_interes_id As Integer
    Public Property cuenta_iva_id As Integer
    Public Property cuenta_punitorio_id As Integer
    Public Property cuenta_iva_punitorio_id As Integer
    Public Property cuenta_gasto_cuota_fijo_id As Integer
    Public Property cuenta_gasto_cuota_porc_id As Integer
    Public Property cuenta_iva_gastos_cuota_id As Integer
End Class
