Public Class cred_deb_tipo
    Inherits ClsEntidadBase(Of cred_deb_tipo)
End Class
