Public Class moneda
    Inherits ClsEntidadBase(Of moneda)
End Class
