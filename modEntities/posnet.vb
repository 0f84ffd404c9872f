''' <summary>A card terminal of a branch, with its lots and merchant numbers.</summary>
Public Class posnet
    Inherits ClsEntidadBase(Of posnet)

    Public Property descripcion As String
    Public Property sucursal_id As Integer

    ''' <summary>Id and description; the placeholder (id 0) shows only its description.</summary>
    Public ReadOnly Property v_Nro_Descripcion As String
        Get
            Return If(id = 0, descripcion, id & " - " & descripcion)
        End Get
    End Property

    Private _lst_Lote As List(Of lote)
    Public Property lst_Lote As List(Of lote)
        Get
            Return Listar(_lst_Lote, "posnet_id")
        End Get
        Set(value As List(Of lote))
            _lst_Lote = value
        End Set
    End Property

    Private _lst_TarjetaComercio As List(Of tarjeta_comercio_posnet)
    Public Property lst_TarjetaComercio As List(Of tarjeta_comercio_posnet)
        Get
            Return Listar(_lst_TarjetaComercio, "posnet_id")
        End Get
        Set(value As List(Of tarjeta_comercio_posnet))
            _lst_TarjetaComercio = value
        End Set
    End Property

    ''' <summary>Its lots not yet closed, read from the database.</summary>
    Public ReadOnly Property LotesAbierto As List(Of lote)
        Get
            Return lote.FillListByPosnet(id, True, getConn)
        End Get
    End Property

    ''' <summary>Its lot with that number, or Nothing.</summary>
    Public Function GetLote(nro As Integer) As lote
        Return lote.FillListByPosnet(id, False, getConn).Find(Function(x) x.nro_lote = nro)
    End Function

    Public Function ExisteNroLote(nro As Integer) As Boolean
        Return GetLote(nro) IsNot Nothing
    End Function
End Class
