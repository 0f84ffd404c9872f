''' <summary>A branch of a bank. Its accounts link through banco_sucursal_id (the branch's entidad id).</summary>
Public Class banco_sucursal
    Inherits ClsEntidadBase(Of banco_sucursal)

    Public Property banco_sucursal_id As Integer
    Public Property banco_id As Integer
    Public Property numero As String
    Public Property nombre As String
    Public Property baja As Boolean
    Public Property fecha_baja As Date

    Private _Banco As banco
    Public Property Banco As banco
        Get
            Return Navegar(_Banco, banco_id)
        End Get
        Set(value As banco)
            _Banco = value
        End Set
    End Property

    Private _Entidad As entidad
    Public Property Entidad As entidad
        Get
            ' Navigates with banco_sucursal_id as the entity key, not with this row's id.
            Return Navegar(_Entidad, banco_sucursal_id)
        End Get
        Set(value As entidad)
            _Entidad = value
        End Set
    End Property

    Private _lst_BancoSucursalCuenta As List(Of banco_sucursal_cuenta)
    Public Property lst_BancoSucursalCuenta As List(Of banco_sucursal_cuenta)
        Get
            If _lst_BancoSucursalCuenta Is Nothing Then
                ' A branch with banco_sucursal_id 0 gets an empty list without a query. Accounts
                ' are matched on banco_sucursal_id, the same key banco_sucursal_cuenta uses to
                ' find its branch.
                _lst_BancoSucursalCuenta = If(banco_sucursal_id = 0, New List(Of banco_sucursal_cuenta),
                                              banco_sucursal_cuenta.FillListByBancoSucursalId(banco_sucursal_id, getConn))
            End If
            Return _lst_BancoSucursalCuenta
        End Get
        Set(value As List(Of banco_sucursal_cuenta))
            _lst_BancoSucursalCuenta = value
        End Set
    End Property

    ''' <summary>Reloads the row and drops the cached bank, entity and accounts.</summary>
    Public Shadows Sub Refresh()
        ' This is Shadows, not Overrides, so a call through a ClsEntidadBase reference runs only
        ' the base Refresh and keeps these caches. Clearing them makes the next read of each
        ' property load again.
        MyBase.Refresh()
        _Banco = Nothing
        _Entidad = Nothing
        _lst_BancoSucursalCuenta = Nothing
    End Sub

    ''' <summary>The branch whose banco_sucursal_id is that, or Nothing.</summary>
    Friend Shared Function FillByBancoSucursalId(banco_sucursal_id As Integer, conn As MySql.Data.MySqlClient.MySqlConnection) As banco_sucursal
        ' If several rows share the key, the one with the lowest id wins; with no row,
        ' FirstOrDefault gives Nothing.
        Return Consulta("SELECT * FROM banco_sucursal WHERE banco_sucursal_id = @p0 ORDER BY id LIMIT 1", conn, banco_sucursal_id).FirstOrDefault()
    End Function
End Class
