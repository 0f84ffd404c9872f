Public Class formulario_configuracion
    Inherits ClsEntidadBase(Of formulario_configuracion)
End Class
