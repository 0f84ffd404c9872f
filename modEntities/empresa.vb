''' <summary>A company; its branches are the sucursales.</summary>
Public Class empresa
    Inherits ClsEntidadBase(Of empresa)

    Public Property cuit As String
    Public Property razonsocial As String

    Private _Sucursales As List(Of sucursal)
    Public Property Sucursales As List(Of sucursal)
        Get
            ' All branches whose empresa_id is this company, read through Listar.
            Return Listar(_Sucursales, "empresa_id")
        End Get
        Set(value As List(Of sucursal))
            _Sucursales = value
        End Set
    End Property

    Private _lstSucursalActivas As List(Of sucursal)
    Public Property lstSucursalActivas As List(Of sucursal)
        Get
            ' Queried on the first read with True as the second argument and then kept. Assigning
            ' Nothing makes the next read query again.
            If _lstSucursalActivas Is Nothing Then _lstSucursalActivas = sucursal.FillListByEmpresa(id, True, getConn)
            Return _lstSucursalActivas
        End Get
        Set(value As List(Of sucursal))
            _lstSucursalActivas = value
        End Set
    End Property

    ''' <summary>The active branches where the session user may log in.</summary>
    Public ReadOnly Property SucursalesConLogin As List(Of sucursal)
        Get
            ' Not cached: each read queries again with the current session user's id, so it
            ' follows a change of ClsVariablesSesion.Instancia.Usuario. It needs a user to be in
            ' session.
            Return sucursal.FillListConLogin(id, ClsVariablesSesion.Instancia.Usuario.id, getConn)
        End Get
    End Property
End Class
