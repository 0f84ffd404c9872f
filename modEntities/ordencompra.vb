Imports MySql.Data.MySqlClient

''' <summary>A purchase order of a branch; it is closed ("FINALIZADO") by the expense that bills it.</summary>
Public Class ordencompra
    Inherits ClsEntidadBase(Of ordencompra)

    Public Property sucursal_id As Integer
    Public Property fecha As Date
    Public Property estado As String
    Public Property gasto_id As Integer

    Private _lst_OrdencompraLinea As List(Of ordencompra_linea)
    Public Property lst_OrdencompraLinea As List(Of ordencompra_linea)
        Get
            Return Listar(_lst_OrdencompraLinea, "ordencompra_id")
        End Get
        Set(value As List(Of ordencompra_linea))
            _lst_OrdencompraLinea = value
        End Set
    End Property

    ''' <summary>The branch's orders between the dates, of that estado when one is given.</summary>
    Public Shared Function FillListOrdenesCompraxSucursal(conn As MySqlConnection, sucursal_id As Integer, desde As Date, hasta As Date,
                                                          Optional estado As String = Nothing) As List(Of ordencompra)
        Dim sql As String = "SELECT * FROM ordencompra WHERE sucursal_id = @p0 AND fecha >= @p1 AND fecha < @p2"
        If Not String.IsNullOrEmpty(estado) Then sql &= " AND estado = @p3"
        Return Consulta(sql & " ORDER BY fecha, id", conn, sucursal_id, desde.Date, hasta.Date.AddDays(1), estado)
    End Function
End Class
