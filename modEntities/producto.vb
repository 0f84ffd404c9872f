''' <summary>A product of the catalogue.</summary>
Public Class producto
    Inherits ClsEntidadBase(Of producto)

    Public Property descripcion As String
    Public Property codigo As String
    Public Property codigo_proveedor As String
    Public Property rubro_id As Integer

    ''' <summary>
    ''' The products whose description, code and supplier code contain the texts given (blank: any)
    ''' and of that rubro (0: any). The ERP's other filters arrive in otros and are not used here.
    ''' </summary>
    Public Shared Function FillListByFilter(conn As MySql.Data.MySqlClient.MySqlConnection, desc As String, cod As String, codProv As String, rubro_id As Integer, ParamArray otros As Object()) As List(Of producto)
        Return Consulta("SELECT * FROM producto WHERE descripcion LIKE @p0 AND codigo LIKE @p1 AND codigo_proveedor LIKE @p2 AND (@p3 = 0 OR rubro_id = @p3) ORDER BY descripcion",
                        conn, "%" & If(desc, "") & "%", "%" & If(cod, "") & "%", "%" & If(codProv, "") & "%", rubro_id)
    End Function
End Class
