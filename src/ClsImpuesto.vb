Imports System.Windows.Forms

Public Class ClsImpuesto
    Inherits modEntities.ClsMain

#Region "Variables"
    Private _Impuesto As modEntities.impuesto
    Private _lstImpuesto As List(Of modEntities.impuesto)
#End Region

#Region "Propiedades"
    Public Property impuesto() As modEntities.impuesto
        Get
            If _Impuesto Is Nothing Then
                _Impuesto = New modEntities.impuesto
            End If
            Return (_Impuesto)
        End Get
        Set(ByVal value As modEntities.impuesto)
            _Impuesto = value
        End Set
    End Property

    Public Property lstImpuesto() As List(Of modEntities.impuesto)
        Get
            If _lstImpuesto Is Nothing Then
                _lstImpuesto = New List(Of modEntities.impuesto)
            End If
            Return (_lstImpuesto)
        End Get
        Set(ByVal value As List(Of modEntities.impuesto))
            _lstImpuesto = value
        End Set
    End Property

#End Region

#Region "Metodos"
    ''' <summary>
    ''' Saves the current impuesto in one transaction, chosen by EstadoFila: N inserts, U updates, D
    ''' deletes, and any other value only commits. False when it failed and was rolled back.
    ''' </summary>
    Public Function persistirImpuesto() As Boolean
        IniciarTrn()
        Try
            With impuesto
                Select Case .EstadoFila
                    Case "N"
                        ' The id returned by Insert is stored before the record joins the list, so
                        ' the list entry carries its database id.
                        .id = .Insert(getConn, gettrn)
                        lstImpuesto.Add(impuesto)
                    Case "U"
                        .Update(getConn, gettrn)
                    Case "D"
                        .Delete(getConn, gettrn)
                        lstImpuesto.Remove(impuesto)
                End Select
            End With
            gettrn.Commit()
            Return True
        Catch ex As Exception
            Try
                gettrn.Rollback()
            Catch
            End Try
            ' Errors stop here: the message is shown and the caller receives False.
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function

#End Region

End Class
