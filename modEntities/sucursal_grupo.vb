''' <summary>A group of branches that share their clients' accounts.</summary>
Public Class sucursal_grupo
    Inherits ClsEntidadBase(Of sucursal_grupo)

    Public Property nombre As String

    Private _lstSucursal As List(Of sucursal)
    Public Property lstSucursal As List(Of sucursal)
        Get
            Return Listar(_lstSucursal, "sucursal_grupo_id")
        End Get
        Set(value As List(Of sucursal))
            _lstSucursal = value
        End Set
    End Property
End Class
