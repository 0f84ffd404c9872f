Imports MySql.Data.MySqlClient

''' <summary>A lot of card coupons of a posnet; fecha_cierre 1900-01-01 means open.</summary>
Public Class lote
    Inherits ClsEntidadBase(Of lote)

    Public Property nro_lote As Integer
    Public Property posnet_id As Integer
    Public Property fecha_cierre As Date
    Public Property usuario_id As Integer

    Private _Posnet As posnet
    Public Property Posnet As posnet
        Get
            Return Navegar(_Posnet, posnet_id)
        End Get
        Set(value As posnet)
            _Posnet = value
        End Set
    End Property

    Private _Usuario As usuario
    Public Property Usuario As usuario
        Get
            Return Navegar(_Usuario, usuario_id)
        End Get
        Set(value As usuario)
            _Usuario = value
        End Set
    End Property

    ''' <summary>The payments whose card coupon is in this lot.</summary>
    Private _lst_pago As List(Of pago)
    Public Property lst_pago As List(Of pago)
        Get
            ' Loaded once and cached until the setter replaces it; setting Nothing makes the next
            ' read query again.
            If _lst_pago Is Nothing Then
                ' An unsaved lot (id 0) gets an empty list without a query; otherwise the pago ids
                ' are read from pago_tarjeta rows with this lote_id and those payments are loaded.
                _lst_pago = If(id = 0, New List(Of pago), pago.FillListByIds(LeerIds("SELECT pago_id FROM pago_tarjeta WHERE lote_id = @p0", getConn, id), getConn))
            End If
            Return _lst_pago
        End Get
        Set(value As List(Of pago))
            _lst_pago = value
        End Set
    End Property

    ''' <summary>The lots of a posnet (only the open ones when soloAbiertos), by number.</summary>
    Friend Shared Function FillListByPosnet(posnet_id As Integer, soloAbiertos As Boolean, conn As MySqlConnection) As List(Of lote)
        ' Posnet id 0 returns an empty list without a query.
        If posnet_id = 0 Then Return New List(Of lote)
        ' The open filter uses <=, so any fecha_cierre on or before the 1900-01-01 marker counts
        ' as open; with soloAbiertos False every lot of the posnet comes back, ordered by
        ' nro_lote.
        Return Consulta("SELECT * FROM lote WHERE posnet_id = @p0" & If(soloAbiertos, " AND fecha_cierre <= '1900-01-01'", "") & " ORDER BY nro_lote", conn, posnet_id)
    End Function
End Class
