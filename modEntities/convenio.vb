Public Class convenio
    Inherits ClsEntidadBase(Of convenio)
End Class
