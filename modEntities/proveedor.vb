Imports MySql.Data.MySqlClient

''' <summary>A supplier, with its own id and the entidad it is.</summary>
Public Class proveedor
    Inherits ClsEntidadBase(Of proveedor)

    Public Property entidad_id As Integer
    Public Property razon_social As String
    Public Property condimpgan As String
    Public Property baja As Date

    Public ReadOnly Property vBaja As Boolean
        Get
            ' Only a date after 1/1/1900 counts as down. The Date default and exactly 1/1/1900
            ' both read as active.
            Return baja > #1/1/1900#
        End Get
    End Property

    Private _Entidad As entidad
    Public Property Entidad As entidad
        Get
            Return Navegar(_Entidad, entidad_id)
        End Get
        Set(value As entidad)
            _Entidad = value
        End Set
    End Property

    Public Function FillByproveedor(id As Integer, conn As MySqlConnection) As Boolean
        ' This returns whatever Fill reports for that id, loading this instance.
        Return Fill(id, conn)
    End Function

    Public Shared Function FillListByEntidadIDS(ids As List(Of Integer), conn As MySqlConnection) As List(Of proveedor)
        ' This matches on entidad_id, so the ids must be entidad ids, not proveedor ids.
        Return FillListByColumna("entidad_id", ids, conn)
    End Function
End Class
