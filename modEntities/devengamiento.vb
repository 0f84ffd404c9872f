''' <summary>An accrual run (rendición, mass invoicing...) over a set of processes.</summary>
Public Class devengamiento
    Inherits ClsEntidadBase(Of devengamiento)

    Public Property fechahora As Date
    Public Property tipo As String
    Public Property usuario_id As Integer
    Public Property observacion As String

    Private _Usuario As usuario
    Public Property Usuario As usuario
        Get
            Return Navegar(_Usuario, usuario_id)
        End Get
        Set(value As usuario)
            _Usuario = value
        End Set
    End Property

    Private _lst_DevengamientoProceso As List(Of devengamiento_proceso)
    ''' <summary>
    ''' Lists the processes of this run by the devengamiento_id column of devengamiento_proceso.
    ''' </summary>
    Public Property lst_DevengamientoProceso As List(Of devengamiento_proceso)
        Get
            Return Listar(_lst_DevengamientoProceso, "devengamiento_id")
        End Get
        Set(value As List(Of devengamiento_proceso))
            _lst_DevengamientoProceso = value
        End Set
    End Property

    ''' <summary>The runs of that type between desde and hasta (whole days).</summary>
    Public Shared Function FillListByParameters(conn As MySql.Data.MySqlClient.MySqlConnection, desde As Date, hasta As Date, tipo As String) As List(Of devengamiento)
        ' Both bounds are cut to .Date before binding, so a time passed in does not narrow the
        ' range. The upper bound is exclusive at the start of the day after hasta. With desde and
        ' hasta on the same day, every run of that day matches whatever its time, and the results
        ' come back in time order.
        Return Consulta("SELECT * FROM devengamiento WHERE tipo = @p0 AND fechahora >= @p1 AND fechahora < DATE_ADD(@p2, INTERVAL 1 DAY) ORDER BY fechahora",
                        conn, tipo, desde.Date, hasta.Date)
    End Function
End Class
