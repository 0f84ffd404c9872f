Imports System.Runtime.CompilerServices

''' <summary>A cash register of a branch, with its users and points of sale.</summary>
Public Class caja
    Inherits ClsEntidadBase(Of caja)

    Public Property nro As Integer
    Public Property nombre As String
    Public Property sucursal_id As Integer
    Public Property baja As Date

    ''' <summary>The type of the column baja, whose getDefaultValue is its empty value.</summary>
    Public Shared ReadOnly Property bajaPropertyType As Type = GetType(Date)

    Private _Sucursal As sucursal
    Public Property Sucursal As sucursal
        Get
            Return Navegar(_Sucursal, sucursal_id)
        End Get
        Set(value As sucursal)
            _Sucursal = value
        End Set
    End Property

    Private _lstUsuarioCaja As List(Of usuario_caja)
    Public Property lstUsuarioCaja As List(Of usuario_caja)
        Get
            Return Listar(_lstUsuarioCaja, "caja_id")
        End Get
        Set(value As List(Of usuario_caja))
            _lstUsuarioCaja = value
        End Set
    End Property

    Private _lstCajaPtoVta As List(Of caja_pto_vta)
    Public Property lstCajaPtoVta As List(Of caja_pto_vta)
        Get
            Return Listar(_lstCajaPtoVta, "caja_id")
        End Get
        Set(value As List(Of caja_pto_vta))
            _lstCajaPtoVta = value
        End Set
    End Property

    ''' <summary>True when baja holds a date after the empty one (1/1/1900).</summary>
    Public ReadOnly Property vDadaDeBaja As Boolean
        Get
            Return baja > #1/1/1900#
        End Get
    End Property

    Public ReadOnly Property vNroNombre As String
        Get
            Return nro & " - " & nombre
        End Get
    End Property

    ''' <summary>The names of the linked users, for the grid.</summary>
    Public ReadOnly Property v_Usuarios As String
        Get
            Return String.Join(", ", lstUsuarioCaja.Where(Function(uc) uc.EstadoFila <> "D"c).Select(Function(uc) uc.Usuario.ApeyNom))
        End Get
    End Property

    Public Shared Function FillListBySucursal(sucursal_id As Integer, conn As MySql.Data.MySqlClient.MySqlConnection) As List(Of caja)
        Return Consulta("SELECT * FROM caja WHERE sucursal_id = @p0 ORDER BY nro", conn, sucursal_id)
    End Function

    ''' <summary>True when the parameter "USA CONTROL DE CAJA" is 1.</summary>
    Public Shared Function UsaControlDeCaja() As Boolean
        Return parametro.GetValor("USA CONTROL DE CAJA", "0", "1=Las operaciones de efectivo requieren una caja abierta. 0=No se controla la caja.") = "1"
    End Function

    ''' <summary>The last open operation of this register, or an empty one.</summary>
    Public Function getUltimaOperacionAbierta() As caja_operacion
        Dim op = caja_operacion.FillListByCajasAbiertas(getConn, 0).Where(Function(x) x.caja_id = id).OrderByDescending(Function(x) x.apertura).FirstOrDefault()
        Return If(op, New caja_operacion)
    End Function
End Class

''' <summary>The empty value of a column type: "" for text, 1/1/1900 for dates, 0 for numbers.</summary>
Public Module TipoColumna
    <Extension>
    Public Function getDefaultValue(t As Type) As Object
        If t Is GetType(String) Then Return ""
        If t Is GetType(Date) Then Return #1/1/1900#
        If t.IsValueType Then Return Activator.CreateInstance(t)
        Return Nothing
    End Function
End Module
