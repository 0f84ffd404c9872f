Public Class tarea
    Inherits ClsEntidadBase(Of tarea)
End Class
