''' <summary>A process included in an accrual run.</summary>
Public Class devengamiento_proceso
    Inherits ClsEntidadBase(Of devengamiento_proceso)

    Public Property devengamiento_id As Integer
    Public Property proceso_id As Integer

    Private _Devengamiento As devengamiento
    Public Property Devengamiento As devengamiento
        Get
            Return Navegar(_Devengamiento, devengamiento_id)
        End Get
        Set(value As devengamiento)
            _Devengamiento = value
        End Set
    End Property

    ''' <summary>
    ''' Loads the links of several runs in one call, by the devengamiento_id column.
    ''' </summary>
    Public Shared Function FillListByDevengamientoIds(ids As List(Of Integer), conn As MySql.Data.MySqlClient.MySqlConnection) As List(Of devengamiento_proceso)
        Return FillListByColumna("devengamiento_id", ids, conn)
    End Function

    ''' <summary>The link of that process to a run, or Nothing.</summary>
    Friend Shared Function FillByProceso(proceso_id As Integer, conn As MySql.Data.MySqlClient.MySqlConnection) As devengamiento_proceso
        ' A process id of 0 stands for none, so the query is skipped and Nothing is returned.
        If proceso_id = 0 Then Return Nothing
        ' ORDER BY id LIMIT 1 picks the link with the lowest id when a process appears in more
        ' than one run, so the same row comes back each time.
        Return Consulta("SELECT * FROM devengamiento_proceso WHERE proceso_id = @p0 ORDER BY id LIMIT 1", conn, proceso_id).FirstOrDefault()
    End Function
End Class
