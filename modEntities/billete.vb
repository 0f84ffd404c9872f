Imports MySql.Data.MySqlClient

''' <summary>A banknote, known by currency, denomination and serial number; its movements say where it is.</summary>
Public Class billete
    Inherits ClsEntidadBase(Of billete)

    Public Property nro_serie As String
    Public Property denominacion As Decimal
    Public Property moneda_id As Integer

    Private _Moneda As moneda
    Public Property Moneda As moneda
        Get
            Return Navegar(_Moneda, moneda_id)
        End Get
        Set(value As moneda)
            _Moneda = value
        End Set
    End Property

    Private _lst_BilleteMovimiento As List(Of billete_movimiento)
    Public Property lst_BilleteMovimiento As List(Of billete_movimiento)
        Get
            Return Listar(_lst_BilleteMovimiento, "billete_id")
        End Get
        Set(value As List(Of billete_movimiento))
            _lst_BilleteMovimiento = value
        End Set
    End Property

    ''' <summary>The symbol of its currency's base currency.</summary>
    Public ReadOnly Property v_monedaBaseSimbolo As String
        Get
            Dim m = Moneda
            If m.moneda_base_id > 0 Then m = If(moneda.FillById(m.moneda_base_id, getConn), m)
            Return m.simbolo
        End Get
    End Property

    ''' <summary>Loads the note of that currency, denomination and serial number into this object.</summary>
    Public Sub FillByDatosBillete(moneda_id As Integer, denominacion As Decimal, nro_serie As String, conn As MySqlConnection)
        Dim b = Consulta("SELECT * FROM billete WHERE moneda_id = @p0 AND denominacion = @p1 AND nro_serie = @p2 ORDER BY id LIMIT 1", conn, moneda_id, denominacion, nro_serie).FirstOrDefault()
        If b IsNot Nothing Then Fill(b.id, conn)
    End Sub

    ''' <summary>
    ''' Notes held in the session's branch (their latest movement is an INGRESO there). 0 and "" mean no filter;
    ''' the serial number is a prefix.
    ''' </summary>
    Public Shared Function FillListDisponibles(conn As MySqlConnection, moneda_id As Integer, denominacion As Decimal, nroSerie As String) As List(Of billete)
        Return Consulta("SELECT b.* FROM billete b WHERE (@p0 = 0 OR b.moneda_id = @p0) AND (@p1 = 0 OR b.denominacion = @p1) AND b.nro_serie LIKE @p2 " &
                        "AND (SELECT CONCAT(m.tipo, '|', m.sucursal_id) FROM billete_movimiento m WHERE m.billete_id = b.id ORDER BY m.id DESC LIMIT 1) = @p3 " &
                        "ORDER BY b.denominacion, b.nro_serie", conn, moneda_id, denominacion, If(nroSerie, "").Trim & "%", "INGRESO|" & ClsVariablesSesion.Instancia.Sucursal.id)
    End Function

    ''' <summary>The distinct denominations known for the currency.</summary>
    Public Shared Function FillListDenominaciones(conn As MySqlConnection, moneda_id As Integer) As List(Of billete)
        Return Consulta("SELECT MIN(id) AS id, moneda_id, denominacion FROM billete WHERE moneda_id = @p0 GROUP BY moneda_id, denominacion ORDER BY denominacion", conn, moneda_id)
    End Function

    ''' <summary>The notes moved by that process.</summary>
    Friend Shared Function FillListByProceso(proceso_id As Integer, conn As MySqlConnection) As List(Of billete)
        Return Consulta("SELECT DISTINCT b.* FROM billete b JOIN billete_movimiento m ON m.billete_id = b.id WHERE m.proceso_id = @p0", conn, proceso_id)
    End Function
End Class
