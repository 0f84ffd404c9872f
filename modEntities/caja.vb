Public Class caja
    Inherits ClsEntidadBase(Of caja)

    ' needed by general
    ' (signature only: caja writes UsaControlDeCaja, parametro "USA CONTROL DE CAJA" = "1")
    Public Shared Function UsaControlDeCaja() As Boolean
        Return False
    End Function
End Class
