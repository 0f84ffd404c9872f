Imports MySql.Data.MySqlClient

''' <summary>A branch of a company; entidad_id is the entidad the branch is (loans, transfers).</summary>
Public Class sucursal
    Inherits ClsEntidadBase(Of sucursal)

    Public Property nombre As String
    Public Property empresa_id As Integer
    Public Property pic_icon As Byte()
    Public Property entidad_id As Integer
    Public Property nro As Integer
    ''' <summary>
    ''' sucursal_grupo_id 0 means the branch is in no group; Sucursal_Grupo then treats it as a
    ''' group of its own.
    ''' </summary>
    Public Property sucursal_grupo_id As Integer
    ''' <summary>True when the branch works "conciliado" (white) by default.</summary>
    Public Property conciliado As Boolean
    ''' <summary>
    ''' A baja on or before 1900-01-01 marks an active branch; the FillList queries below filter on
    ''' exactly that.
    ''' </summary>
    Public Property baja As Date

    Private _Empresa As empresa
    Public Property Empresa As empresa
        Get
            Return Navegar(_Empresa, empresa_id)
        End Get
        Set(value As empresa)
            _Empresa = value
        End Set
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

    ''' <summary>The branch's group; a branch in no group is a group of its own.</summary>
    Private _Sucursal_Grupo As sucursal_grupo
    Public Property Sucursal_Grupo As sucursal_grupo
        Get
            ' With no cached group and no group id, an unsaved group that lists only this branch
            ' is built and cached before Navegar runs, so code that walks a group's branches also
            ' works for a branch that stands alone.
            If _Sucursal_Grupo Is Nothing AndAlso sucursal_grupo_id = 0 Then
                _Sucursal_Grupo = New sucursal_grupo With {.lstSucursal = New List(Of sucursal) From {Me}}
            End If
            Return Navegar(_Sucursal_Grupo, sucursal_grupo_id)
        End Get
        Set(value As sucursal_grupo)
            _Sucursal_Grupo = value
        End Set
    End Property

    Private _lst_pto_vta As List(Of pto_vta)
    Public Property lst_pto_vta As List(Of pto_vta)
        Get
            Return Listar(_lst_pto_vta, "sucursal_id")
        End Get
        Set(value As List(Of pto_vta))
            _lst_pto_vta = value
        End Set
    End Property

    Public ReadOnly Property v_EmpresaNombre As String
        Get
            Return Empresa.razonsocial
        End Get
    End Property

    Public ReadOnly Property v_EmpresaSucursal As String
        Get
            ' An id of 0, a branch not yet saved, shows just the name and never reaches Empresa.
            If id = 0 Then Return nombre
            Return Empresa.razonsocial & " - " & nombre
        End Get
    End Property

    ''' <summary>The branch that transfers from this one go to by default (0: none).</summary>
    Public Property vSucursalTransferirIdAdic As Integer
        Get
            ' The value lives in the adicionales under sucursal_transferir_id; a missing entry
            ' reads as 0, which means no default destination.
            Return CInt(If(getAdicional("sucursal_transferir_id"), 0))
        End Get
        Set(value As Integer)
            setAdicional("sucursal_transferir_id", value)
        End Set
    End Property

    ''' <summary>The caja of this branch that receives transfers (0: none).</summary>
    Public Property vCajaRecibirIdAdic As Integer
        Get
            ' Same scheme as above under caja_recibir_id: when there is no entry, the getter
            ' returns 0.
            Return CInt(If(getAdicional("caja_recibir_id"), 0))
        End Get
        Set(value As Integer)
            setAdicional("caja_recibir_id", value)
        End Set
    End Property

    Friend Shared Function FillListActivas(conn As MySqlConnection) As List(Of sucursal)
        ' Lists the active branches of every company, ordered by company, then branch number, with
        ' id breaking ties.
        Return Consulta("SELECT * FROM sucursal WHERE baja <= '1900-01-01' ORDER BY empresa_id, nro, id", conn)
    End Function

    Friend Shared Function FillListByEmpresa(empresa_id As Integer, soloActivas As Boolean, conn As MySqlConnection) As List(Of sucursal)
        ' soloActivas appends the baja filter; with False, branches given low are listed too,
        ' still ordered by number and then id.
        Return Consulta("SELECT * FROM sucursal WHERE empresa_id = @p0" & If(soloActivas, " AND baja <= '1900-01-01'", "") & " ORDER BY nro, id", conn, empresa_id)
    End Function

    ''' <summary>Active branches of the company where the user may log in.</summary>
    Friend Shared Function FillListConLogin(empresa_id As Integer, usuario_id As Integer, conn As MySqlConnection) As List(Of sucursal)
        ' A branch qualifies only when a usuario_sucursal row links it to that user, so a user
        ' with no such rows gets an empty list.
        Return Consulta("SELECT s.* FROM sucursal s WHERE s.empresa_id = @p0 AND s.baja <= '1900-01-01' AND EXISTS " &
                        "(SELECT 1 FROM usuario_sucursal us WHERE us.sucursal_id = s.id AND us.usuario_id = @p1) ORDER BY s.nro, s.id", conn, empresa_id, usuario_id)
    End Function

    Private _lstCaja As List(Of caja)
    Public Property lstCaja As List(Of caja)
        Get
            ' The registers are the caja rows whose sucursal_id is this branch's id.
            Return Listar(_lstCaja, "sucursal_id")
        End Get
        Set(value As List(Of caja))
            _lstCaja = value
        End Set
    End Property
End Class
