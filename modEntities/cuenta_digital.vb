Public Class cuenta_digital
    Inherits ClsEntidadBase(Of cuenta_digital)
End Class
