Public Class proveedor
    Inherits ClsEntidadBase(Of proveedor)

    ' needed by contab
    Public Property entidad_id As Integer
End Class
