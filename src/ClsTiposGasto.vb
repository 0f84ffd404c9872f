' Manages expense types and accounts taken from the shared ClsEnumerados.Instancia lists. Searches
' fill lst_Gasto_Tipo and lst_cuenta, and a save deletes, inserts or updates Gasto_Tipo using the
' base class connection and transaction.
Option Compare Text

Imports modEntities

Public Class ClsTiposGasto
    Inherits ClsMain
    Private _gasto_tipo As gasto_tipo
    Public Property Gasto_Tipo As gasto_tipo
        Get
            If (_gasto_tipo Is Nothing) Then
                _gasto_tipo = New gasto_tipo
            End If
            Return _gasto_tipo
        End Get
        Set(value As gasto_tipo)
            _gasto_tipo = value
        End Set
    End Property

    Private _lst_gasto_tipo As List(Of gasto_tipo)
    Public Property lst_Gasto_Tipo As List(Of gasto_tipo)
        Get
            If _lst_gasto_tipo Is Nothing Then
                _lst_gasto_tipo = New List(Of gasto_tipo)
            End If
            Return _lst_gasto_tipo
        End Get
        Set(value As List(Of gasto_tipo))
            _lst_gasto_tipo = value
        End Set
    End Property

    Private _lst_cuenta As List(Of cuenta)
    Public Property lst_cuenta As List(Of cuenta)
        Get
            If _lst_cuenta Is Nothing Then
                _lst_cuenta = New List(Of cuenta)
            End If
            Return _lst_cuenta
        End Get
        Set(value As List(Of cuenta))
            _lst_cuenta = value
        End Set
    End Property

    ''' <summary>
    ''' A row marked "D" is deleted only when Deleteable allows it; otherwise an exception asks for
    ''' a deactivation. Rows in any other state are inserted or updated.
    ''' </summary>
    Public Sub Persistir_Gasto_tipo()
        With Gasto_Tipo
            If .EstadoFila = "D" Then
                If .Deleteable Then
                    .Delete(getConn, gettrn)
                Else
                    Throw New Exception("No se puede eliminar este tipo de gasto. Elija la opción de baja")
                End If
            Else
                .InsertUpdate(getConn, gettrn)
            End If
        End With
        ' Reached only when nothing was thrown, after either branch.
        ClsEnumerados.Instancia.lstCentroCostos = Nothing
    End Sub

    Public Sub Find_Gasto_tipo(ByVal desc As String)
        lst_Gasto_Tipo = Nothing
        ' Both sides are lowered because Contains ignores Option Compare Text. Or evaluates both
        ' conditions, so every item needs a Cuenta.
        If desc <> "" Then
            lst_Gasto_Tipo = ClsEnumerados.Instancia.lst_Gasto_tipo.Where(Function(t) t.descripcion.ToLower.Contains(desc.ToLower) _
                                                                              Or t.Cuenta.descripcion.ToLower.Contains(desc.ToLower)).ToList
        Else
            ' An empty filter assigns the shared list itself, not a copy, so changes to
            ' lst_Gasto_Tipo reach ClsEnumerados.
            lst_Gasto_Tipo = ClsEnumerados.Instancia.lst_Gasto_tipo
        End If
    End Sub
    Public Sub Find_Cuenta(ByVal desc As String)
        ' Clear empties the old list object for anyone still holding it. An empty desc then
        ' matches every account.
        lst_cuenta.Clear()
        lst_cuenta = (From c In ClsEnumerados.Instancia.Cuentas Where c.descripcion.ToUpper.Contains(desc.ToUpper)).ToList
    End Sub
End Class
