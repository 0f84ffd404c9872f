''' <summary>A card (plastic) of a card bank account.</summary>
Public Class tarjeta_plastico
    Inherits ClsEntidadBase(Of tarjeta_plastico)

    Public Property banco_sucursal_cuenta_id As Integer
    Public Property nro As String
    Public Property descripcion As String

    Public ReadOnly Property vNroDescripcion As String
        Get
            ' Joins with " - " and trims spaces and dashes at both ends, so an empty description
            ' leaves just the number and an empty number just the description.
            Return (nro & " - " & descripcion).Trim(" "c, "-"c)
        End Get
    End Property

    ''' <summary>True when a supplier payment table (pago_prov*) names this plastic in tarjeta_plastico_id.</summary>
    Public Shared Function ExistenPagosProv(id As Integer, conn As MySql.Data.MySqlClient.MySqlConnection) As Boolean
        ' An unsaved plastic (id 0) cannot be referenced, so no query runs.
        If id = 0 Then Return False
        Dim tablas As New List(Of String)
        ' Finds at run time each pago_prov* table in the current schema that has a
        ' tarjeta_plastico_id column, so every such table is checked without listing it here.
        Using cmd As New MySql.Data.MySqlClient.MySqlCommand("SELECT TABLE_NAME FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME LIKE 'pago_prov%' AND COLUMN_NAME = 'tarjeta_plastico_id'", conn, TransaccionAbierta())
            Using r = cmd.ExecuteReader()
                While r.Read()
                    ' Names are collected and the reader closed before the per-table queries,
                    ' because a MySQL connection cannot run another command while a reader is open
                    ' on it.
                    tablas.Add(r.GetString(0))
                End While
            End Using
        End Using
        ' Any stops at the first table that has a matching row.
        Return tablas.Any(Function(t) Escalar("SELECT 1 FROM `" & t & "` WHERE tarjeta_plastico_id = @p0 LIMIT 1", conn, id) IsNot Nothing)
    End Function
End Class
