Public Class proveedor
    Inherits ClsEntidadBase(Of proveedor)

    ' needed by prov
    Public Property razon_social As String
End Class
