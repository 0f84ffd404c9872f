''' <summary>A line of the audit log: what was done, on which table and row, by whom and when.</summary>
Public Class log
    Inherits ClsEntidadBase(Of log)

    ''' <summary>
    ''' Names what was done, as free text; the constructors store Nothing as "".
    ''' </summary>
    Public Property accion As String
    Public Shadows Property tabla As String
    Public Property registro_id As Integer
    Public Property observacion As String
    Public Shadows Property fechahora As DateTime
    Public Property usuario_id As Integer
    Public Property sucursal_id As Integer

    Public Sub New()
    End Sub

    Public Sub New(accion As String, tabla As String, observacion As String)
        ' A log line with no particular row is stored with registro_id 0.
        Me.New(accion, tabla, 0, observacion)
    End Sub

    Public Sub New(accion As String, tabla As String, registro_id As Integer, observacion As String)
        Me.accion = If(accion, "")
        Me.tabla = If(tabla, "")
        Me.registro_id = registro_id
        Me.observacion = If(observacion, "")
        ' The time comes from ClsMain.FechaHora; usuario_id and sucursal_id stay 0 when there is
        ' no session, user or branch.
        fechahora = ClsMain.FechaHora
        Dim s = ClsVariablesSesion.Instancia
        If s IsNot Nothing Then
            If s.Usuario IsNot Nothing Then usuario_id = s.Usuario.id
            If s.Sucursal IsNot Nothing Then sucursal_id = s.Sucursal.id
        End If
    End Sub
End Class
