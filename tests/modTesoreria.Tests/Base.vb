Imports modEntities
Imports MySql.Data.MySqlClient
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The session that the start opens, and a look at the database.</summary>
Public MustInherit Class Base
    Protected ReadOnly Sesion As ClsVariablesSesion = ClsVariablesSesion.Iniciar(1, 1)

    ''' <summary>The first value of a query on the test database; values go in as @p0, @p1...</summary>
    Friend Shared Function Valor(sql As String, ParamArray valores As Object()) As Object
        Using cmd As New MySqlCommand(sql, ClsMain.Conexion(), ClsMain.TransaccionAbierta())
            For i = 0 To valores.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, valores(i))
            Next
            Dim v = cmd.ExecuteScalar()
            Return If(v Is DBNull.Value, Nothing, v)
        End Using
    End Function
End Class
