' Keeps one ingreso_tipo record and a list of them, each created on first access, and saves the
' record through the inherited connection and transaction while keeping the list in step. Text
' comparison makes the EstadoFila check case-insensitive, so "d" also deletes.
Option Compare Text

Public Class ClsIngresoTipo
    Inherits modEntities.ClsMain

#Region "VARIABLES"
    Private _IngresoTipo As modEntities.ingreso_tipo
    Private _lstIngresoTipo As List(Of modEntities.ingreso_tipo)
#End Region

#Region "PROPIEDADES"
    Public Property IngresoTipo() As modEntities.ingreso_tipo
        Get
            If _IngresoTipo Is Nothing Then
                _IngresoTipo = New modEntities.ingreso_tipo
            End If
            Return (_IngresoTipo)
        End Get
        Set(ByVal value As modEntities.ingreso_tipo)
            _IngresoTipo = value
        End Set
    End Property
    Public Property lstIngresoTipo() As List(Of modEntities.ingreso_tipo)
        Get
            If _lstIngresoTipo Is Nothing Then
                _lstIngresoTipo = New List(Of modEntities.ingreso_tipo)
            End If
            Return (_lstIngresoTipo)
        End Get
        Set(ByVal value As List(Of modEntities.ingreso_tipo))
            _lstIngresoTipo = value
        End Set
    End Property
#End Region

#Region "METODOS"
    Public Sub PersistirIngresoTipo()
        With IngresoTipo
            ' An id of 0 inserts and stores the returned id, while a negative id matches neither
            ' branch and nothing is saved.
            If .id = 0 Then
                .id =  .Insert(getConn(), gettrn())
                lstIngresoTipo.Add(IngresoTipo)
            ElseIf .id > 0 Then
                ' Any EstadoFila other than D updates, even when nothing changed.
                If .EstadoFila = "D" Then
                    .Delete(getConn(), gettrn())
                    lstIngresoTipo.Remove(IngresoTipo)
                Else
                    .Update(getConn(), gettrn())
                End If
            End If
        End With
    End Sub
#End Region

End Class
