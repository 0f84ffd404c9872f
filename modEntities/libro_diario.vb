Public Class libro_diario
    Inherits ClsEntidadBase(Of libro_diario)

    ' needed by prov
    Public Property moneda_id As Integer
End Class
