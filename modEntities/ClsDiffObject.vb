Imports System.Reflection

''' <summary>The column values that differ between two copies of an entity.</summary>
Public Class ClsDiffObject
    ''' <summary>
    ''' May be Nothing; every value of _nuevo is then compared with Nothing, so any non-Nothing
    ''' value counts as a change.
    ''' </summary>
    Private ReadOnly _viejo As Object
    Private ReadOnly _nuevo As Object

    Public Sub New(viejo As Object, nuevo As Object)
        _viejo = viejo
        _nuevo = nuevo
    End Sub

    ''' <summary>"campo: viejo -> nuevo" for each changed value, separated by "; ".</summary>
    Public ReadOnly Property vDiferenciasEnLinea As String
        Get
            Dim cambios As New List(Of String)
            ' Properties are taken from _nuevo's type and read from _viejo as well, so _viejo must
            ' be of that type or derive from it.
            For Each p In _nuevo.GetType().GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                ' Only readable and writable non-indexed properties are compared. EstadoFila is
                ' left out, so a change of row state alone is not reported.
                If Not (p.CanRead AndAlso p.CanWrite) OrElse p.GetIndexParameters().Length > 0 OrElse p.Name = "EstadoFila" Then Continue For
                Dim t = p.PropertyType
                ' Only simple values are compared, so lists, navigation properties and byte arrays
                ' never appear.
                If Not (t.IsPrimitive OrElse t Is GetType(String) OrElse t Is GetType(Decimal) OrElse t Is GetType(Date)) Then Continue For
                Dim v = If(_viejo Is Nothing, Nothing, p.GetValue(_viejo))
                Dim n = p.GetValue(_nuevo)
                ' The values are boxed, so Object.Equals compares them by value. Nothing is
                ' printed as empty; note that Nothing against "" still counts as a change, giving
                ' "campo:  -> ".
                If Not Object.Equals(v, n) Then cambios.Add(p.Name & ": " & CStr(If(v, "")) & " -> " & CStr(If(n, "")))
            Next
            Return String.Join("; ", cambios)
        End Get
    End Property
End Class
