Public Class banco_sucursal_cuenta
    Inherits ClsEntidadBase(Of banco_sucursal_cuenta)
    ' needed by pagos
    Public Property v_Descripcion As String
End Class
