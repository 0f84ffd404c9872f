''' <summary>What a supplier payment (or a withholding) settles of a process, per instalment.</summary>
Public Class pago_prov_proceso
    Inherits ClsEntidadBase(Of pago_prov_proceso)

    Public Property pago_prov_id As Integer
    Public Property orden_pago_retencion_id As Integer
    Public Property proceso_id As Integer
    Public Property cuenta_id As Integer
    Public Property importe As Decimal
    Public Property apagar As Decimal
    Public Property apagar_moneda_id As Integer
    Public Property cuota As Integer
    Public Property conciliado As Boolean
    Public Property reg_real As Boolean
End Class
