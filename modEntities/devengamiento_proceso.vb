Public Class devengamiento_proceso
    Inherits ClsEntidadBase(Of devengamiento_proceso)
End Class
