Imports modEntities

''' <summary>A posnet lot and its closing.</summary>
Public Class ClsLote
    Inherits ClsMain

    Private _Lote As lote
    Public Property Lote As lote
        Get
            If _Lote Is Nothing Then _Lote = New lote
            Return _Lote
        End Get
        Set(value As lote)
            _Lote = value
        End Set
    End Property

    ''' <summary>Writes the lot closed (now, by the session's user unless already set) through the open transaction.</summary>
    Public Sub CerrarLote()
        If Lote.id = 0 Then Throw New Exception("No hay un lote para cerrar.")
        If Lote.fecha_cierre <= #1/1/1900# Then Lote.fecha_cierre = FechaHora
        If Lote.usuario_id = 0 Then Lote.usuario_id = ClsVariablesSesion.Instancia.Usuario.id
        Lote.Update(getConn, gettrn)
    End Sub
End Class
