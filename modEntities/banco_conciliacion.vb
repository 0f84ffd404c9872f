Imports MySql.Data.MySqlClient

''' <summary>
''' The reconciliation of one journal line (libro_diario_id) with the bank statement. There is one row per
''' journal line: saving a copy with the same libro_diario_id writes over that line's row.
''' </summary>
Public Class banco_conciliacion
    Inherits ClsEntidadBase(Of banco_conciliacion)

    Public Property libro_diario_id As Integer
    Public Property banco_conciliado As Date
    Public Property usuario_id As Integer
    Public Property observaciones As String

    ''' <summary>Loads the row of that journal line into this object.</summary>
    Public Sub FillBybanco_conciliacion(libro_diario_id As Integer, conn As MySqlConnection)
        Dim fila = Consulta("SELECT * FROM banco_conciliacion WHERE libro_diario_id = @p0 ORDER BY id LIMIT 1", conn, libro_diario_id).FirstOrDefault()
        If fila IsNot Nothing Then Fill(fila.id, conn)
    End Sub

    ''' <summary>The reconciliation rows of the journal lines of that accounting account.</summary>
    Public Shared Function FillListByFilter(conn As MySqlConnection, desde As Date, hasta As Date, cuenta_id As Integer) As List(Of banco_conciliacion)
        Return Consulta("SELECT bc.* FROM banco_conciliacion bc JOIN libro_diario ld ON ld.id = bc.libro_diario_id WHERE ld.cuenta_id = @p0", conn, cuenta_id)
    End Function

    Public Overrides Function Insert(conn As MySqlConnection, trn As MySqlTransaction) As Integer
        Dim existente = IdDeLinea(conn)
        If existente > 0 Then
            id = existente
            MyBase.Update(conn, trn)
            Return id
        End If
        id = 0
        Return MyBase.Insert(conn, trn)
    End Function

    Public Overrides Sub Update(conn As MySqlConnection, trn As MySqlTransaction)
        Dim existente = IdDeLinea(conn)
        If existente > 0 OrElse libro_diario_id = 0 Then
            If existente > 0 Then id = existente
            MyBase.Update(conn, trn)
        Else
            id = 0
            MyBase.Insert(conn, trn)
        End If
    End Sub

    ''' <summary>Deletes the row of its journal line.</summary>
    Public Overrides Sub Delete(conn As MySqlConnection, trn As MySqlTransaction)
        If libro_diario_id > 0 Then
            Ejecutar("DELETE FROM banco_conciliacion WHERE libro_diario_id = @p0", conn, trn, libro_diario_id)
        Else
            MyBase.Delete(conn, trn)
        End If
    End Sub

    Private Function IdDeLinea(conn As MySqlConnection) As Integer
        If libro_diario_id = 0 Then Return 0
        Dim v = Escalar("SELECT id FROM banco_conciliacion WHERE libro_diario_id = @p0 ORDER BY id LIMIT 1", conn, libro_diario_id)
        Return If(v Is Nothing, 0, CInt(v))
    End Function
End Class
