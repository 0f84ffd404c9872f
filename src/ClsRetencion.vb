Imports modEntities

''' <summary>The back-end of FrmRetencion: the withholding definitions and the one being edited.</summary>
Public Class ClsRetencion
    Inherits ClsMain

    Private _Retencion As retencion
    Public Property Retencion As retencion
        Get
            If _Retencion Is Nothing Then _Retencion = New retencion
            Return _Retencion
        End Get
        Set(value As retencion)
            _Retencion = value
        End Set
    End Property

    Private _lstRetencion As List(Of retencion)
    Public Property lstRetencion As List(Of retencion)
        Get
            If _lstRetencion Is Nothing Then _lstRetencion = New List(Of retencion)
            Return _lstRetencion
        End Get
        Set(value As List(Of retencion))
            _lstRetencion = value
        End Set
    End Property

    ''' <summary>Reloads every definition from the database.</summary>
    Public Sub CargarLstRetencion()
        lstRetencion = retencion.FillList(getConn)
    End Sub

    ''' <summary>Writes Retencion by its EstadoFila (N, U or D) in the caller's transaction.</summary>
    Public Sub PersistirRetencion()
        With Retencion
            Select Case .EstadoFila
                Case "N"c
                    .Insert(getConn, gettrn)
                Case "U"c
                    .Update(getConn, gettrn)
                Case "D"c
                    .Delete(getConn, gettrn)
            End Select
        End With
    End Sub
End Class
