Imports System.Reflection
Imports MySql.Data.MySqlClient
Imports Newtonsoft.Json.Linq

''' <summary>
''' The base of every entity: one row of the table named as the class. A property is saved when
''' its table has a column of that name; display (v*), list (lst*) and navigation properties are not.
''' </summary>
Public MustInherit Class ClsEntidadBase(Of T As {ClsEntidadBase(Of T), New})
    Inherits ClsMain

    ''' <summary>
    ''' 0 marks a row not yet saved. InsertUpdate inserts in that case, Delete does nothing, and
    ''' Navegar and Listar skip the query.
    ''' </summary>
    Public Property id As Integer
    ''' <summary>
    ''' A Char, so it compares with the CEstadoFila constants. Like any simple property, it is
    ''' written to the table only if a column of that name exists.
    ''' </summary>
    Public Property EstadoFila As Char
    ''' <summary>
    ''' JSON text that only getAdicional and setAdicional read and write.
    ''' </summary>
    Public Property adicionales As String

    Public Sub New()
        ' The code's empty values: "" for text and 1/1/1900 for dates, on the auto-properties.
        Dim tipo As Type = GetType(T)
        ' Walks from T up through its base types until ClsMain. DeclaredOnly reads each level's
        ' own private fields once, so inherited auto-properties get the same defaults.
        While tipo IsNot Nothing AndAlso tipo IsNot GetType(ClsMain)
            For Each f In tipo.GetFields(BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
                ' Only compiler-generated backing fields of auto-properties are touched, so fields
                ' a class declares itself keep their values.
                If Not f.IsDefined(GetType(Runtime.CompilerServices.CompilerGeneratedAttribute), False) Then Continue For
                If f.FieldType Is GetType(String) AndAlso f.GetValue(Me) Is Nothing Then
                    f.SetValue(Me, "")
                ElseIf f.FieldType Is GetType(Date) AndAlso CDate(f.GetValue(Me)) = Date.MinValue Then
                    ' A date left at Date.MinValue becomes 1/1/1900, so a new entity never carries
                    ' MinValue in an auto-property.
                    f.SetValue(Me, #1/1/1900#)
                End If
            Next
            tipo = tipo.BaseType
        End While
    End Sub

    Protected Shared ReadOnly Property Tabla As String
        Get
            ' The table name is the class name, so an entity of type cuenta reads and writes the
            ' table cuenta.
            Return GetType(T).Name
        End Get
    End Property

    ''' <summary>
    ''' Shared in a generic class, so each T keeps its own cache. It is built on first use and kept
    ''' for the life of the process.
    ''' </summary>
    Private Shared _propiedades As List(Of PropertyInfo)
    Private Shared Function Propiedades() As List(Of PropertyInfo)
        If _propiedades Is Nothing Then
            ' Boolean, Char and the integer types are primitive, but Decimal, Date, String and
            ' Byte() are not, so those four are named explicitly.
            _propiedades = GetType(T).GetProperties(BindingFlags.Public Or BindingFlags.Instance).
                Where(Function(p) p.CanRead AndAlso p.CanWrite AndAlso p.GetIndexParameters().Length = 0 AndAlso
                          (p.PropertyType.IsPrimitive OrElse p.PropertyType Is GetType(String) OrElse p.PropertyType Is GetType(Decimal) OrElse
                           p.PropertyType Is GetType(Date) OrElse p.PropertyType Is GetType(Byte()))).ToList()
        End If
        Return _propiedades
    End Function

    ''' <summary>The properties of T that are columns of its table, by column name.</summary>
    Private Shared _columnas As Dictionary(Of String, PropertyInfo)
    ''' <summary>
    ''' The column list is read once per T from the database of the first connection passed in. It
    ''' runs inside any open transaction (TransaccionAbierta), and later calls return the cached
    ''' map.
    ''' </summary>
    Private Shared Function Columnas(conn As MySqlConnection) As Dictionary(Of String, PropertyInfo)
        If _columnas Is Nothing Then
            Dim nombres As New List(Of String)
            Using cmd As New MySqlCommand("SELECT COLUMN_NAME FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = @t", conn, TransaccionAbierta())
                cmd.Parameters.AddWithValue("@t", Tabla)
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        nombres.Add(r.GetString(0))
                    End While
                End Using
            End Using
            ' The keys ignore case, and a property with exactly the column's name is preferred
            ' over one that differs only in case. Columns with no property are skipped, and
            ' properties with no column are never read from or written to the table.
            Dim cols As New Dictionary(Of String, PropertyInfo)(StringComparer.OrdinalIgnoreCase)
            For Each n In nombres
                Dim p = Propiedades().FirstOrDefault(Function(x) x.Name = n)
                If p Is Nothing Then p = Propiedades().FirstOrDefault(Function(x) String.Equals(x.Name, n, StringComparison.OrdinalIgnoreCase))
                If p IsNot Nothing Then cols(n) = p
            Next
            _columnas = cols
        End If
        Return _columnas
    End Function

    Private Shared Function Comando(sql As String, conn As MySqlConnection, trn As MySqlTransaction, valores As Object()) As MySqlCommand
        ' A missing connection becomes Conexion() and a missing transaction becomes
        ' TransaccionAbierta(), so a command joins any transaction already open.
        If conn Is Nothing Then conn = Conexion()
        Dim cmd As New MySqlCommand(sql, conn, If(trn, TransaccionAbierta()))
        For i = 0 To valores.Length - 1
            ' Parameters are named @p0, @p1 and so on in array order, and Nothing is sent as
            ' DBNull.
            cmd.Parameters.AddWithValue("@p" & i, If(valores(i), DBNull.Value))
        Next
        Return cmd
    End Function

    ''' <summary>The rows that a SELECT of this table gives; its values go in as @p0, @p1...</summary>
    Protected Shared Function Consulta(sql As String, conn As MySqlConnection, ParamArray valores As Object()) As List(Of T)
        If conn Is Nothing Then conn = Conexion()
        Dim filas As New List(Of Object())
        Dim nombres As New List(Of String)
        ' The rows are read first and the reader closed, so that filling them may query again.
        Using cmd = Comando(sql, conn, Nothing, valores)
            Using r = cmd.ExecuteReader()
                For i = 0 To r.FieldCount - 1
                    nombres.Add(r.GetName(i))
                Next
                While r.Read()
                    Dim fila(r.FieldCount - 1) As Object
                    r.GetValues(fila)
                    filas.Add(fila)
                End While
            End Using
        End Using
        ' The column map is fetched only after the reader is closed, because it runs its own query
        ' on the same connection.
        Dim cols = Columnas(conn)
        Dim lista As New List(Of T)
        For Each fila In filas
            Dim e As New T
            For i = 0 To nombres.Count - 1
                Dim p As PropertyInfo = Nothing
                ' A result column maps to a property only through the case-insensitive map, so
                ' joined or computed columns with no property are ignored. A NULL value keeps the
                ' constructor's default ("" or 1/1/1900).
                If fila(i) IsNot DBNull.Value AndAlso cols.TryGetValue(nombres(i), p) Then p.SetValue(e, Convertir(fila(i), p.PropertyType))
            Next
            lista.Add(e)
        Next
        Return lista
    End Function

    ''' <summary>The first value that a query gives, or Nothing.</summary>
    Protected Shared Function Escalar(sql As String, conn As MySqlConnection, ParamArray valores As Object()) As Object
        Using cmd = Comando(sql, conn, Nothing, valores)
            Dim v = cmd.ExecuteScalar()
            ' Both "no row" (ExecuteScalar gives null) and a NULL value come back as Nothing.
            Return If(v Is DBNull.Value, Nothing, v)
        End Using
    End Function

    Protected Shared Sub Ejecutar(sql As String, conn As MySqlConnection, trn As MySqlTransaction, ParamArray valores As Object())
        Using cmd = Comando(sql, conn, trn, valores)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Shared Function Convertir(valor As Object, tipo As Type) As Object
        ' Covers a TINYINT column read into a Boolean: Convert.ToBoolean gives True for any
        ' non-zero value.
        If tipo Is GetType(Boolean) Then Return Convert.ToBoolean(valor)
        ' A Char property is filled from the column's text, converted with CChar.
        If tipo Is GetType(Char) Then Return CChar(CStr(valor))
        If tipo Is GetType(Byte()) Then Return valor
        ' Handles the other simple types, for example a 64-bit count read into an Integer
        ' property.
        Return Convert.ChangeType(valor, tipo)
    End Function

    Public Shared Function FillList(conn As MySqlConnection) As List(Of T)
        ' Gives every row of the table, in no set order.
        Return Consulta("SELECT * FROM " & Tabla, conn)
    End Function

    ''' <summary>The row with that id, or Nothing.</summary>
    Public Shared Function FillById(id As Integer, conn As MySqlConnection) As T
        Return Consulta("SELECT * FROM " & Tabla & " WHERE id = @p0", conn, id).FirstOrDefault()
    End Function

    Public Shared Function FillListByIds(ids As List(Of Integer), conn As MySqlConnection) As List(Of T)
        Return FillListByColumna("id", ids, conn)
    End Function

    Public Shared Function FillListByProcesoIds(ids As List(Of Integer), conn As MySqlConnection) As List(Of T)
        Return FillListByColumna("proceso_id", ids, conn)
    End Function

    ''' <summary>The rows whose column holds one of the ids.</summary>
    Protected Shared Function FillListByColumna(columna As String, ids As List(Of Integer), conn As MySqlConnection) As List(Of T)
        If ids Is Nothing OrElse ids.Count = 0 Then Return New List(Of T)
        ' Builds one placeholder per id: ids {4, 7, 9} give "@p0,@p1,@p2" and the query "WHERE
        ' columna IN (@p0,@p1,@p2)". An empty list returns earlier without a query, because "IN
        ' ()" is not valid SQL.
        Dim marcas = String.Join(",", Enumerable.Range(0, ids.Count).Select(Function(i) "@p" & i))
        Return Consulta("SELECT * FROM " & Tabla & " WHERE " & columna & " IN (" & marcas & ")", conn, ids.Cast(Of Object).ToArray())
    End Function

    ''' <summary>Loads the row with that id into this object.</summary>
    Protected Function Fill(id As Integer, conn As MySqlConnection) As Boolean
        ' Reads the row into a fresh object and copies only the column-mapped properties. Cached
        ' navigation and list fields are left as they were, and when no row is found nothing
        ' changes.
        Dim fila = FillById(id, conn)
        If fila Is Nothing Then Return False
        For Each p In Columnas(conn).Values
            p.SetValue(Me, p.GetValue(fila))
        Next
        Return True
    End Function

    Public Sub Refresh()
        ' The result of Fill is ignored, so if the row no longer exists the object keeps its
        ' current values.
        Fill(id, getConn)
    End Sub

    Public Overridable Function Insert(conn As MySqlConnection, trn As MySqlTransaction) As Integer
        ' The id column is sent only when id is not 0. With id 0 the database assigns the key;
        ' with id 25 the row is inserted as 25.
        Dim cols = Columnas(conn).Where(Function(c) Not c.Key.Equals("id", StringComparison.OrdinalIgnoreCase) OrElse id <> 0).ToList()
        Dim sql = "INSERT INTO " & Tabla & " (" & String.Join(",", cols.Select(Function(c) "`" & c.Key & "`")) & ") VALUES (" &
                  String.Join(",", Enumerable.Range(0, cols.Count).Select(Function(i) "@p" & i)) & ")"
        Using cmd = Comando(sql, conn, trn, cols.Select(Function(c) c.Value.GetValue(Me)).ToArray())
            cmd.ExecuteNonQuery()
            ' Only a database-assigned id is read back. A given id is kept as it was.
            If id = 0 Then id = CInt(cmd.LastInsertedId)
        End Using
        Return id
    End Function

    Public Overridable Sub Update(conn As MySqlConnection, trn As MySqlTransaction)
        Dim cols = Columnas(conn).Where(Function(c) Not c.Key.Equals("id", StringComparison.OrdinalIgnoreCase)).ToList()
        ' The SET values are @p0 to @p(n-1) and the id is the last parameter. With three columns
        ' the statement ends "WHERE id = @p3".
        Dim sql = "UPDATE " & Tabla & " SET " & String.Join(",", Enumerable.Range(0, cols.Count).Select(Function(i) "`" & cols(i).Key & "` = @p" & i)) &
                  " WHERE id = @p" & cols.Count
        Dim valores = cols.Select(Function(c) c.Value.GetValue(Me)).ToList()
        valores.Add(id)
        Ejecutar(sql, conn, trn, valores.ToArray())
    End Sub

    ''' <summary>Deletes the row; an unsaved one (id 0) is left alone.</summary>
    Public Overridable Sub Delete(conn As MySqlConnection, trn As MySqlTransaction)
        If id = 0 Then Return
        ' The id goes in as @p0.
        Ejecutar("DELETE FROM " & Tabla & " WHERE id = @p0", conn, trn, id)
    End Sub

    ''' <summary>Inserts a new row (id 0) or updates a saved one; gives the id.</summary>
    Public Function InsertUpdate(conn As MySqlConnection, trn As MySqlTransaction) As Integer
        ' The choice rests only on id. An object copied with Clone keeps its id, so it updates the
        ' same row unless its id is set to 0 first.
        If id = 0 Then
            Insert(conn, trn)
        Else
            Update(conn, trn)
        End If
        Return id
    End Function

    Public Function Clone() As T
        ' MemberwiseClone is a shallow copy: lists, navigation objects and adicionales are shared
        ' with the original, while value properties such as amounts are copied.
        Return CType(MemberwiseClone(), T)
    End Function

    ''' <summary>True when a row of another table names this one in a column tabla_id.</summary>
    Protected Function TieneReferencias() As Boolean
        ' An unsaved row cannot be referenced, so no query is made.
        If id = 0 Then Return False
        Dim tablas As New List(Of String)
        ' Finds every table with a column named after this table plus "_id", for example cuenta_id
        ' for cuenta. This includes the entity's own table if it has such a column.
        Using cmd As New MySqlCommand("SELECT TABLE_NAME FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND COLUMN_NAME = @c", getConn, gettrn)
            cmd.Parameters.AddWithValue("@c", Tabla & "_id")
            Using r = cmd.ExecuteReader()
                While r.Read()
                    tablas.Add(r.GetString(0))
                End While
            End Using
        End Using
        ' Runs one query per table and stops at the first table that holds this id.
        Return tablas.Any(Function(t) Escalar("SELECT 1 FROM `" & t & "` WHERE `" & Tabla & "_id` = @p0 LIMIT 1", getConn, id) IsNot Nothing)
    End Function

    ''' <summary>A navigation property's value: loaded by its id on first read, or a new empty one.</summary>
    Protected Function Navegar(Of E As {ClsEntidadBase(Of E), New})(ByRef campo As E, id As Integer) As E
        ' Loads only on the first read. After that the cached object is returned even if the id
        ' changes later.
        If campo Is Nothing Then
            campo = If(id = 0, Nothing, ClsEntidadBase(Of E).FillById(id, getConn))
            ' When the id is 0 or no row has it, an empty new E is cached, so the property never
            ' returns Nothing.
            If campo Is Nothing Then campo = New E
        End If
        Return campo
    End Function

    ''' <summary>A list property's value: the rows of E whose column holds this id, loaded on first read.</summary>
    Protected Function Listar(Of E As {ClsEntidadBase(Of E), New})(ByRef campo As List(Of E), columna As String) As List(Of E)
        If campo Is Nothing Then
            ' An unsaved entity gets an empty list without a query. Otherwise the rows are loaded
            ' once through FillListByColumna and cached.
            campo = If(id = 0, New List(Of E), ClsEntidadBase(Of E).FillListByColumna(columna, New List(Of Integer) From {id}, getConn))
        End If
        Return campo
    End Function

    ''' <summary>A value kept in the JSON column adicionales, or Nothing.</summary>
    Public Function getAdicional(clave As String, Optional tipo As Type = Nothing) As Object
        ' The whole JSON text is parsed again on every call; an empty column gives Nothing for
        ' every key.
        If String.IsNullOrEmpty(adicionales) Then Return Nothing
        Dim valor = JObject.Parse(adicionales)(clave)
        If valor Is Nothing Then Return Nothing
        ' Values kept as text ("1", "0") convert to a simple type the way Visual Basic does.
        If tipo IsNot Nothing AndAlso TypeOf valor Is JValue AndAlso tipo.IsPrimitive Then Return CompilerServices.Conversions.ChangeType(CType(valor, JValue).Value, tipo)
        ' A typed read of a non-primitive type, or of an object or array, goes through Json.NET's
        ' ToObject.
        If tipo IsNot Nothing Then Return valor.ToObject(tipo)
        ' With no type given, a simple value comes back as its raw .NET value, and an object or
        ' array as its JToken.
        Return If(TypeOf valor Is JValue, CType(valor, JValue).Value, valor)
    End Function

    Public Sub setAdicional(clave As String, valor As Object)
        Dim json = If(String.IsNullOrEmpty(adicionales), New JObject(), JObject.Parse(adicionales))
        ' Nothing is stored as a JSON null rather than removing the key, so getAdicional then
        ' returns Nothing for it.
        json(clave) = If(valor Is Nothing, JValue.CreateNull(), JToken.FromObject(valor))
        ' The whole object is written back in compact form. The change lives only in adicionales
        ' until Update or Insert saves the row.
        adicionales = json.ToString(Newtonsoft.Json.Formatting.None)
    End Sub
End Class
