Public Class moneda_historico
    Inherits ClsEntidadBase(Of moneda_historico)
End Class
