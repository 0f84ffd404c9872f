''' <summary>A role; its adicional PERMISOS is the text of the rights it grants.</summary>
Public Class rol
    Inherits ClsEntidadBase(Of rol)

    Public Property nombre As String
End Class
