Imports System.Configuration
Imports System.Reflection
Imports MySql.Data.MySqlClient

''' <summary>
''' One connection and one transaction for the whole program: every subclass, the session too,
''' sees the same pair, so a form may begin on one object and write through another.
''' </summary>
Public Class ClsMain
    Private Shared _conn As MySqlConnection
    Private Shared _trn As MySqlTransaction
    Private Shared ReadOnly _trnAbierta As FieldInfo = GetType(MySqlTransaction).GetField("open", BindingFlags.NonPublic Or BindingFlags.Instance)

    Public Function getConn() As MySqlConnection
        Return Conexion()
    End Function

    Public Shared Function Conexion() As MySqlConnection
        If _conn Is Nothing Then
            _conn = New MySqlConnection(ConfigurationManager.ConnectionStrings("tesoreria").ConnectionString)
        End If
        If _conn.State <> ConnectionState.Open Then _conn.Open()
        Return _conn
    End Function

    ''' <summary>The open transaction, or Nothing once it was committed or rolled back.</summary>
    Public Function gettrn() As MySqlTransaction
        Return TransaccionAbierta()
    End Function

    Public Shared Function TransaccionAbierta() As MySqlTransaction
        If _trn IsNot Nothing AndAlso Not CBool(_trnAbierta.GetValue(_trn)) Then _trn = Nothing
        Return _trn
    End Function

    ''' <summary>Begins a transaction; one already open goes on and takes in the new work.</summary>
    Public Sub IniciarTrn()
        If TransaccionAbierta() Is Nothing Then _trn = Conexion().BeginTransaction()
    End Sub

    Public Shared ReadOnly Property FechaHoy As Date
        Get
            Return Date.Today
        End Get
    End Property

    Public Shared ReadOnly Property FechaHora As DateTime
        Get
            Return DateTime.Now
        End Get
    End Property

    ''' <summary>The first day of fecha's month; of the current month when fecha is empty.</summary>
    Public Function get_FirstDay(Optional fecha As Date = Nothing) As Date
        If fecha <= #1/1/1900# Then fecha = FechaHoy
        Return New Date(fecha.Year, fecha.Month, 1)
    End Function

    Public Function FirstDay(fecha As Date) As Date
        Return New Date(fecha.Year, fecha.Month, 1)
    End Function

    Public Function LastDay(fecha As Date) As Date
        Return FirstDay(fecha).AddMonths(1).AddDays(-1)
    End Function
End Class
