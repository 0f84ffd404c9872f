Public Class prestamo_linea
    Inherits ClsEntidadBase(Of prestamo_linea)
End Class
