Public Class planes_financiacion
    Inherits ClsEntidadBase(Of planes_financiacion)
End Class
