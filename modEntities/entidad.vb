Imports MySql.Data.MySqlClient

''' <summary>A person or company: clients, users, suppliers and branches point to one.</summary>
Public Class entidad
    Inherits ClsEntidadBase(Of entidad)

    Public Property apellido As String
    Public Property nombre As String
    Public Property nro_documento As Long

    ''' <summary>Surname and name, or the one that is set.</summary>
    Public ReadOnly Property ApeyNom As String
        Get
            ' Joining with a space and then trimming drops the separator when either part is
            ' empty. With apellido Nothing and nombre "X", the result is "X".
            Return (apellido & " " & nombre).Trim()
        End Get
    End Property

    ''' <summary>
    ''' Same value as ApeyNom under a second name.
    ''' </summary>
    Public ReadOnly Property AyN As String
        Get
            Return ApeyNom
        End Get
    End Property

    ''' <summary>True when a branch of the system is this entity.</summary>
    Public ReadOnly Property isSucursal As Boolean
        Get
            ' An id of 0 short-circuits to False without a query. Otherwise any sucursal row whose
            ' entidad_id is this entity returns a value other than Nothing, which gives True.
            Return id <> 0 AndAlso Escalar("SELECT 1 FROM sucursal WHERE entidad_id = @p0 LIMIT 1", getConn, id) IsNot Nothing
        End Get
    End Property

    Private _lst_Proveedor As List(Of proveedor)
    ''' <summary>
    ''' This list and the two below are each read by the entidad_id column of the child table.
    ''' Assigning a list replaces what the getter would load.
    ''' </summary>
    Public Property lst_Proveedor As List(Of proveedor)
        Get
            Return Listar(_lst_Proveedor, "entidad_id")
        End Get
        Set(value As List(Of proveedor))
            _lst_Proveedor = value
        End Set
    End Property

    Private _lst_OperacionesMoneda As List(Of operacion_moneda)
    Public Property lst_OperacionesMoneda As List(Of operacion_moneda)
        Get
            Return Listar(_lst_OperacionesMoneda, "entidad_id")
        End Get
        Set(value As List(Of operacion_moneda))
            _lst_OperacionesMoneda = value
        End Set
    End Property

    Private _lst_Telefono As List(Of telefono)
    Public Property lst_Telefono As List(Of telefono)
        Get
            Return Listar(_lst_Telefono, "entidad_id")
        End Get
        Set(value As List(Of telefono))
            _lst_Telefono = value
        End Set
    End Property

    Public Shared Function FillListByEntidadIds(ids As List(Of Integer), conn As MySqlConnection) As List(Of entidad)
        ' Only a named wrapper over FillListByIds, for callers that hold entity ids.
        Return FillListByIds(ids, conn)
    End Function
End Class
