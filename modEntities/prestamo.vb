Public Class prestamo
    Inherits ClsEntidadBase(Of prestamo)
End Class
