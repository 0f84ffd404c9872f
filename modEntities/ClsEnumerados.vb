''' <summary>Lists the forms read often, loaded on first read; set one to Nothing to reload it.</summary>
Public Class ClsEnumerados
    Inherits ClsMain

    Private Shared _instancia As ClsEnumerados
    Public Shared ReadOnly Property Instancia As ClsEnumerados
        Get
            If _instancia Is Nothing Then _instancia = New ClsEnumerados
            Return _instancia
        End Get
    End Property

    Private Function Cargar(Of E As {ClsEntidadBase(Of E), New})(ByRef campo As List(Of E)) As List(Of E)
        If campo Is Nothing Then campo = ClsEntidadBase(Of E).FillList(getConn)
        Return campo
    End Function

    Public ReadOnly Property lst_tipo_gasto_pertenece As New List(Of String) From {"GASTOS BANCARIOS", "GASTOS GENERALES"}

    Private _lst_Gasto_tipo As List(Of gasto_tipo)
    Public Property lst_Gasto_tipo As List(Of gasto_tipo)
        Get
            Return Cargar(_lst_Gasto_tipo)
        End Get
        Set(value As List(Of gasto_tipo))
            _lst_Gasto_tipo = value
        End Set
    End Property

    Private _Cuentas As List(Of cuenta)
    Public Property Cuentas As List(Of cuenta)
        Get
            Return Cargar(_Cuentas)
        End Get
        Set(value As List(Of cuenta))
            _Cuentas = value
        End Set
    End Property

    Private _lstCentroCostos As List(Of centro_costo)
    Public Property lstCentroCostos As List(Of centro_costo)
        Get
            Return Cargar(_lstCentroCostos)
        End Get
        Set(value As List(Of centro_costo))
            _lstCentroCostos = value
        End Set
    End Property

    Private _lst_Proveedor As List(Of proveedor)
    Public Property lst_Proveedor As List(Of proveedor)
        Get
            Return Cargar(_lst_Proveedor)
        End Get
        Set(value As List(Of proveedor))
            _lst_Proveedor = value
        End Set
    End Property

    Private _lst_Sucursal As List(Of sucursal)
    Public Property lst_Sucursal As List(Of sucursal)
        Get
            Return Cargar(_lst_Sucursal)
        End Get
        Set(value As List(Of sucursal))
            _lst_Sucursal = value
        End Set
    End Property

    Private _lst_SucursalActivas As List(Of sucursal)
    Public Property lst_SucursalActivas As List(Of sucursal)
        Get
            If _lst_SucursalActivas Is Nothing Then _lst_SucursalActivas = sucursal.FillListActivas(getConn)
            Return _lst_SucursalActivas
        End Get
        Set(value As List(Of sucursal))
            _lst_SucursalActivas = value
        End Set
    End Property

    Private _lstSucursalesEnMiGrupo As List(Of sucursal)
    ''' <summary>The branches of the session branch's group (itself alone when it has no group).</summary>
    Public Property lstSucursalesEnMiGrupo As List(Of sucursal)
        Get
            If _lstSucursalesEnMiGrupo Is Nothing Then _lstSucursalesEnMiGrupo = New List(Of sucursal)(ClsVariablesSesion.Instancia.Sucursal.Sucursal_Grupo.lstSucursal)
            Return _lstSucursalesEnMiGrupo
        End Get
        Set(value As List(Of sucursal))
            _lstSucursalesEnMiGrupo = value
        End Set
    End Property

    ''' <summary>
    ''' The active branches of the session's company (of every company with incluirOtrasEmpresas),
    ''' without the session branch when excluirActual, and headed by a "(Todas)" entry of id 0 when
    ''' agregarTodas. A new list on each call.
    ''' </summary>
    Public Function get_lst_SucursalesSesionTodas(excluirActual As Boolean, agregarTodas As Boolean, incluirOtrasEmpresas As Boolean) As List(Of sucursal)
        Dim ses = ClsVariablesSesion.Instancia
        Dim lst = lst_SucursalActivas.Where(Function(s) (incluirOtrasEmpresas OrElse s.empresa_id = ses.Empresa.id) AndAlso
                                                        Not (excluirActual AndAlso s.id = ses.Sucursal.id)).ToList()
        If agregarTodas Then lst.Insert(0, New sucursal With {.nombre = "(Todas)"})
        Return lst
    End Function

    Private _Empresas As List(Of empresa)
    Public Property Empresas As List(Of empresa)
        Get
            Return Cargar(_Empresas)
        End Get
        Set(value As List(Of empresa))
            _Empresas = value
        End Set
    End Property

    Private _lst_UsuariosActivos As List(Of usuario)
    Public Property lst_UsuariosActivos As List(Of usuario)
        Get
            If _lst_UsuariosActivos Is Nothing Then _lst_UsuariosActivos = usuario.FillListActivos(getConn)
            Return _lst_UsuariosActivos
        End Get
        Set(value As List(Of usuario))
            _lst_UsuariosActivos = value
        End Set
    End Property

    Private _lst_UsuariosSucursalActivos As List(Of usuario)
    ''' <summary>The active users allowed in the session branch.</summary>
    Public Property lst_UsuariosSucursalActivos As List(Of usuario)
        Get
            If _lst_UsuariosSucursalActivos Is Nothing Then _lst_UsuariosSucursalActivos = usuario.FillListActivosBySucursal(ClsVariablesSesion.Instancia.Sucursal.id, getConn)
            Return _lst_UsuariosSucursalActivos
        End Get
        Set(value As List(Of usuario))
            _lst_UsuariosSucursalActivos = value
        End Set
    End Property

    Private _lst_Usuario_Sucursal As List(Of usuario_sucursal)
    Public Property lst_Usuario_Sucursal As List(Of usuario_sucursal)
        Get
            Return Cargar(_lst_Usuario_Sucursal)
        End Get
        Set(value As List(Of usuario_sucursal))
            _lst_Usuario_Sucursal = value
        End Set
    End Property

    Private _lstServicio As List(Of servicio)
    Public Property lstServicio As List(Of servicio)
        Get
            Return Cargar(_lstServicio)
        End Get
        Set(value As List(Of servicio))
            _lstServicio = value
        End Set
    End Property

    Private _lst_ComunicacionCat As List(Of comunicacion_cat)
    Public Property lst_ComunicacionCat As List(Of comunicacion_cat)
        Get
            Return Cargar(_lst_ComunicacionCat)
        End Get
        Set(value As List(Of comunicacion_cat))
            _lst_ComunicacionCat = value
        End Set
    End Property

    Private _lst_ComunicacionEstado As List(Of comunicacion_estado)
    Public Property lst_ComunicacionEstado As List(Of comunicacion_estado)
        Get
            Return Cargar(_lst_ComunicacionEstado)
        End Get
        Set(value As List(Of comunicacion_estado))
            _lst_ComunicacionEstado = value
        End Set
    End Property
End Class
