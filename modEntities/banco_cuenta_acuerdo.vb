Public Class banco_cuenta_acuerdo
    Inherits ClsEntidadBase(Of banco_cuenta_acuerdo)
End Class
