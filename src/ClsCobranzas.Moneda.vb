' Keeps a current Moneda and a list of Monedas for editing currency rates. PersistirMoneda saves
' the current Moneda by inserting, deleting or updating it, keeps Monedas in step, then logs a
' history row. All writes share the connection and transaction from ClsMain.
Option Compare Text

Imports modEntities

Partial Public Class ClsCobranzas
    Inherits ClsMain

End Class

Public Class ClsCotizacion
    Inherits ClsMain

#Region "Propiedades Públicas"

    Private _Moneda As Moneda
    Public Property Moneda As Moneda
        Get
            ' Creates an empty Moneda on first read, so callers never get Nothing.
            If _Moneda Is Nothing Then _Moneda = New Moneda
            Return _Moneda
        End Get
        Set(ByVal value As Moneda)
            _Moneda = value
        End Set
    End Property

    Private _Monedas As List(Of Moneda)
    Public Property Monedas As List(Of Moneda)
        Get
            If _Monedas Is Nothing Then
                _Monedas = New List(Of Moneda)
                ' Adds and removes in PersistirMoneda act on whatever list this returns.
                _Monedas = ClsEnumerados.Instancia.lst_Moneda
            End If
            Return _Monedas
        End Get
        Set(ByVal value As List(Of Moneda))
            _Monedas = value
        End Set
    End Property

#End Region

#Region "Métodos Públicos"

    Public Sub PersistirMoneda()

        Dim MonedaPersistir As Moneda = Me.Moneda

        ' An id of 0 means the Moneda is not stored yet; a negative id skips every branch and only
        ' gets the history row.
        If MonedaPersistir.id = 0 Then

            MonedaPersistir.id = MonedaPersistir.Insert(Me.getConn, Me.gettrn)
            Me.Monedas.Add(Me.Moneda)

        ElseIf MonedaPersistir.id > 0 Then

            ' A row marked "D" is deleted and removed from Monedas.
            If CStr(MonedaPersistir.EstadoFila) = "D" Then

                MonedaPersistir.Delete(Me.getConn, Me.gettrn)
                Me.Monedas.Remove(Me.Moneda)

            Else

                MonedaPersistir.Update(Me.getConn(), Me.gettrn)

            End If

        End If

        ' The history row is written after every branch, deletes included.
        Dim historico As New moneda_historico
        historico.moneda_id = MonedaPersistir.id
        historico.cotizacion = MonedaPersistir.cotizacion
        historico.usuario_id = ClsVariablesSesion.Instancia.Usuario.id

        historico.Insert(Me.getConn, Me.gettrn)

        MonedaPersistir = Nothing

    End Sub


#End Region


End Class
