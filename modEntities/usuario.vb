Imports MySql.Data.MySqlClient

''' <summary>A user of the system; its id is that of its entidad (entidad_id is the same number).</summary>
Public Class usuario
    Inherits ClsEntidadBase(Of usuario)

    ''' <summary>
    ''' Each of these five properties holds one user field; baja is read by the active-user checks
    ''' below.
    ''' </summary>
    Public Property usuario As String
    Public Property apellido As String
    Public Property nombre As String
    Public Property superusuario As Boolean
    ''' <summary>
    ''' A baja on or before 1900-01-01 marks an active user, and FillListActivos and
    ''' FillListActivosBySucursal filter on exactly that cutoff.
    ''' </summary>
    Public Property baja As Date

    ''' <summary>
    ''' No separate value is stored: reading returns id and setting overwrites id, so entidad_id and
    ''' id can never differ.
    ''' </summary>
    Public Property entidad_id As Integer
        Get
            Return id
        End Get
        Set(value As Integer)
            id = value
        End Set
    End Property

    Private _Entidad As entidad
    Public Property Entidad As entidad
        Get
            ' Navegar is given the backing field and the key entidad_id, which is this user's own
            ' id; a value assigned through the setter is what it receives.
            Return Navegar(_Entidad, entidad_id)
        End Get
        Set(value As entidad)
            _Entidad = value
        End Set
    End Property

    ''' <summary>
    ''' Lets a usuario be passed wherever an entidad is expected, yielding the same object the
    ''' Entidad property returns.
    ''' </summary>
    Public Shared Widening Operator CType(u As usuario) As entidad
        Return u.Entidad
    End Operator

    Public ReadOnly Property ApeyNom As String
        Get
            ' Trim removes the joining space when one part is empty: apellido "Pérez" with nombre
            ' "" gives "Pérez", and two Nothing parts give "".
            Return (apellido & " " & nombre).Trim()
        End Get
    End Property

    Public ReadOnly Property AyN As String
        Get
            ' Returns exactly the same text as ApeyNom.
            Return ApeyNom
        End Get
    End Property

    Private _lstUsuarioCaja As List(Of usuario_caja)
    Public Property lstUsuarioCaja As List(Of usuario_caja)
        Get
            ' Listar receives the backing field and usuario_id, the column that ties the rows to
            ' this user.
            Return Listar(_lstUsuarioCaja, "usuario_id")
        End Get
        Set(value As List(Of usuario_caja))
            _lstUsuarioCaja = value
        End Set
    End Property

    Private _lst_UsuarioRol As List(Of usuario_rol)
    Public Property lst_UsuarioRol As List(Of usuario_rol)
        Get
            Return Listar(_lst_UsuarioRol, "usuario_id")
        End Get
        Set(value As List(Of usuario_rol))
            _lst_UsuarioRol = value
        End Set
    End Property

    Private _lst_UsuarioComision As List(Of usuario_comision)
    Public Property lst_UsuarioComision As List(Of usuario_comision)
        Get
            Return Listar(_lst_UsuarioComision, "usuario_id")
        End Get
        Set(value As List(Of usuario_comision))
            _lst_UsuarioComision = value
        End Set
    End Property

    ''' <summary>The suppliers that are this user's entidad (commissions and shortfalls are paid to them).</summary>
    Private _lst_Proveedor As List(Of proveedor)
    Public Property lst_Proveedor As List(Of proveedor)
        Get
            ' Keyed on entidad_id rather than usuario_id, because the suppliers point at the
            ' entidad, and it shares this user's id.
            Return Listar(_lst_Proveedor, "entidad_id")
        End Get
        Set(value As List(Of proveedor))
            _lst_Proveedor = value
        End Set
    End Property

    ''' <summary>The user's active COBRANZA commission, or an empty one (id 0).</summary>
    Public ReadOnly Property vComisionCobranza As comision
        Get
            ' Rows whose baja is set are skipped, and the tipo test is an exact, case-sensitive
            ' match; if several active COBRANZA rows exist, the first in list order wins.
            Dim uc = lst_UsuarioComision.Find(Function(x) Not x.vBaja AndAlso x.Comision.tipo = "COBRANZA")
            ' An empty comision is returned instead of Nothing, so callers can read its fields
            ' without a null check.
            Return If(uc Is Nothing, New comision, uc.Comision)
        End Get
    End Property

    ''' <summary>
    ''' True when caja control is off, or the user has an open caja operation in the session
    ''' sucursal. With mostrarMensaje the user is told why not.
    ''' </summary>
    Public Function CajaValida(Optional mostrarMensaje As Boolean = False) As Boolean
        ' With caja control turned off, the method returns before any query runs.
        If Not caja.UsaControlDeCaja() Then Return True
        ' Without a session, sucursal 0 is used for the lookup.
        Dim sucursal_id = If(ClsVariablesSesion.Instancia Is Nothing, 0, ClsVariablesSesion.Instancia.Sucursal.id)
        ' Only open caja operations in that sucursal are fetched, and the user passes when any of
        ' them carries this user's id.
        If caja_operacion.FillListByCajasAbiertas(getConn, sucursal_id).Any(Function(x) x.usuario_id = id) Then Return True
        ' The warning is shown only on the failing path and only when the caller asks for it.
        If mostrarMensaje Then
            Windows.Forms.MessageBox.Show("El usuario " & ApeyNom & " no tiene una caja abierta en esta sucursal. Abra una caja para operar.",
                                          "Atención", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
        End If
        Return False
    End Function

    Public Shared Function FillListByUsuarioIds(ids As List(Of Integer), conn As MySqlConnection) As List(Of usuario)
        ' Duplicates are removed before the lookup, so ids {3, 3, 5} are fetched as {3, 5}.
        Return FillListByIds(ids.Distinct().ToList(), conn)
    End Function

    Friend Shared Function FillListActivos(conn As MySqlConnection) As List(Of usuario)
        ' Active users are those with baja on or before 1900-01-01, ordered by surname and then
        ' name.
        Return Consulta("SELECT * FROM usuario WHERE baja <= '1900-01-01' ORDER BY apellido, nombre", conn)
    End Function

    ''' <summary>Active users allowed to work in that sucursal (usuario_sucursal).</summary>
    Friend Shared Function FillListActivosBySucursal(sucursal_id As Integer, conn As MySqlConnection) As List(Of usuario)
        ' EXISTS returns each user once even when several usuario_sucursal rows match; @p0 is
        ' bound to sucursal_id.
        Return Consulta("SELECT u.* FROM usuario u WHERE u.baja <= '1900-01-01' AND EXISTS " &
                        "(SELECT 1 FROM usuario_sucursal us WHERE us.usuario_id = u.id AND us.sucursal_id = @p0) ORDER BY u.apellido, u.nombre", conn, sucursal_id)
    End Function
End Class
