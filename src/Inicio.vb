Imports System.Configuration
Imports System.Reflection
Imports modEntities

''' <summary>
''' The start: modTesoreria.exe FrmNombre [argumento ...] opens the session of the usuario and
''' sucursal named in App.config, then runs that form.
''' </summary>
Public Module Inicio
    Public Sub Main(args As String())
        Application.EnableVisualStyles()
        If args.Length = 0 Then
            Console.Error.WriteLine("Uso: modTesoreria.exe FrmNombre [argumento ...]")
            Environment.Exit(2)
        End If
        Dim sesion = ClsVariablesSesion.Iniciar(CInt(ConfigurationManager.AppSettings("usuario")), CInt(ConfigurationManager.AppSettings("sucursal")))
        Application.Run(CrearFormulario(args(0), args.Skip(1).ToArray(), sesion))
    End Sub

    ''' <summary>
    ''' The form of that name, made with its first constructor that the arguments fit: a
    ''' ClsVariablesSesion parameter gets the session, an entity parameter the row with the
    ''' argument's id, any other the argument's value; Optional ones left over keep their defaults.
    ''' </summary>
    Public Function CrearFormulario(nombre As String, argumentos As String(), sesion As ClsVariablesSesion) As Form
        Dim tipo = GetType(Inicio).Assembly.GetTypes().FirstOrDefault(Function(t) t.Name.Equals(nombre, StringComparison.OrdinalIgnoreCase) AndAlso GetType(Form).IsAssignableFrom(t))
        If tipo Is Nothing Then Throw New ArgumentException("No existe la pantalla " & nombre)
        For Each ctor In tipo.GetConstructors()
            Dim valores = Ajustar(ctor.GetParameters(), argumentos, sesion)
            If valores IsNot Nothing Then Return CType(ctor.Invoke(valores), Form)
        Next
        Throw New ArgumentException("Los argumentos no corresponden a ningún constructor de " & nombre)
    End Function

    Private Function Ajustar(parametros As ParameterInfo(), argumentos As String(), sesion As ClsVariablesSesion) As Object()
        Dim valores As New List(Of Object)
        Dim siguiente = 0
        For Each p In parametros
            If p.ParameterType Is GetType(ClsVariablesSesion) Then
                valores.Add(sesion)
            ElseIf siguiente < argumentos.Length Then
                Dim valor = Convertir(argumentos(siguiente), p.ParameterType)
                If valor Is Nothing Then Return Nothing
                valores.Add(valor)
                siguiente += 1
            ElseIf p.IsOptional Then
                valores.Add(p.DefaultValue)
            Else
                Return Nothing
            End If
        Next
        Return If(siguiente = argumentos.Length, valores.ToArray(), Nothing)
    End Function

    ''' <summary>The argument as a value of that type, or Nothing when it does not fit.</summary>
    Private Function Convertir(argumento As String, tipo As Type) As Object
        Try
            Dim fillById = tipo.GetMethod("FillById", BindingFlags.Public Or BindingFlags.Static Or BindingFlags.FlattenHierarchy)
            If fillById IsNot Nothing Then Return fillById.Invoke(Nothing, New Object() {CInt(argumento), ClsMain.Conexion()})
            If tipo Is GetType(List(Of Integer)) Then Return argumento.Split(","c).Where(Function(s) s.Trim() <> "").Select(Function(s) CInt(s)).ToList()
            If tipo Is GetType(Boolean) Then Return Boolean.Parse(argumento)
            If tipo Is GetType(Date) Then Return Date.Parse(argumento)
            If tipo.IsPrimitive OrElse tipo Is GetType(Decimal) OrElse tipo Is GetType(String) Then Return Convert.ChangeType(argumento, tipo, Globalization.CultureInfo.InvariantCulture)
        Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
        End Try
        Return Nothing
    End Function
End Module
