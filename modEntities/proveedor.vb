Public Class proveedor
    Inherits ClsEntidadBase(Of proveedor)
End Class
