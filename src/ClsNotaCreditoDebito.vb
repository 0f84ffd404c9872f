Imports modEntities

''' <summary>The back-end of frmCredDeb: the credit/debit note type being edited.</summary>
Public Class ClsNotaCreditoDebito
    Inherits ClsMain

    Private _CredDebTipo As cred_deb_tipo
    Public Property CredDebTipo As cred_deb_tipo
        Get
            If _CredDebTipo Is Nothing Then _CredDebTipo = New cred_deb_tipo
            Return _CredDebTipo
        End Get
        Set(value As cred_deb_tipo)
            _CredDebTipo = value
        End Set
    End Property

    ''' <summary>
    ''' Writes CredDebTipo (D deletes, otherwise insert or update) in the caller's transaction, then
    ''' clears the cached lst_credDebTipo so the next read shows it.
    ''' </summary>
    Public Sub PersistirCreDeb()
        With CredDebTipo
            If .EstadoFila = "D"c Then
                .Delete(getConn, gettrn)
            Else
                .InsertUpdate(getConn, gettrn)
            End If
        End With
        ClsEnumerados.Instancia.lst_credDebTipo = Nothing
    End Sub
End Class
