Public Class proveedor
    Inherits ClsEntidadBase(Of proveedor)
    ' needed by caja
    Public Property entidad_id As Integer
End Class
