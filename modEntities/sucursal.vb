Public Class sucursal
    Inherits ClsEntidadBase(Of sucursal)

    Public Property nombre As String
    Public Property empresa_id As Integer
    Public Property pic_icon As Byte()
End Class
