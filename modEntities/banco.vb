Imports MySql.Data.MySqlClient

''' <summary>A bank, with its branches.</summary>
Public Class banco
    Inherits ClsEntidadBase(Of banco)

    Public Property nombre As String
    Public Property orden As Integer
    Public Property nro_banco As Integer

    Private _lst_BancoSucursal As List(Of banco_sucursal)
    Public Property lst_BancoSucursal As List(Of banco_sucursal)
        Get
            Return Listar(_lst_BancoSucursal, "banco_id")
        End Get
        Set(value As List(Of banco_sucursal))
            _lst_BancoSucursal = value
        End Set
    End Property

    ''' <summary>Number and name; a placeholder (no number) shows only its name.</summary>
    Public ReadOnly Property vNroNombre As String
        Get
            Return If(nro_banco > 0, nro_banco & " - " & nombre, nombre)
        End Get
    End Property
End Class

''' <summary>Reads a list of ids that a query gives (first column), on the shared connection and transaction.</summary>
Friend Module ConsultaIds
    Friend Function LeerIds(sql As String, conn As MySqlConnection, ParamArray valores As Object()) As List(Of Integer)
        Dim ids As New List(Of Integer)
        If conn Is Nothing Then conn = ClsMain.Conexion()
        Using cmd As New MySqlCommand(sql, conn, ClsMain.TransaccionAbierta())
            For i = 0 To valores.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, If(valores(i), DBNull.Value))
            Next
            Using r = cmd.ExecuteReader()
                While r.Read()
                    If Not r.IsDBNull(0) Then ids.Add(Convert.ToInt32(r.GetValue(0)))
                End While
            End Using
        End Using
        Return ids
    End Function
End Module
