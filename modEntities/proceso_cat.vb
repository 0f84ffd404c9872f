Public Class proceso_cat
    Inherits ClsEntidadBase(Of proceso_cat)
End Class
