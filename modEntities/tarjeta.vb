''' <summary>A credit or debit card brand; a card may group sub-cards (tarjeta_id is the parent).</summary>
Public Class tarjeta
    Inherits ClsEntidadBase(Of tarjeta)

    Public Property nombre As String
    Public Property tipo As String
    Public Property activo As Boolean
    Public Property cuenta_id As Integer
    ''' <summary>
    ''' tarjeta_id holds the parent card, and lst_Tarjeta reads the same column from the other side.
    ''' </summary>
    Public Property tarjeta_id As Integer

    Private _lst_Tarjeta As List(Of tarjeta)
    Public Property lst_Tarjeta As List(Of tarjeta)
        Get
            ' Sub-cards are the tarjeta rows whose tarjeta_id equals this card's id.
            Return Listar(_lst_Tarjeta, "tarjeta_id")
        End Get
        Set(value As List(Of tarjeta))
            _lst_Tarjeta = value
        End Set
    End Property

    Private _lst_TarjetaBanco As List(Of tarjeta_banco)
    Public Property lst_TarjetaBanco As List(Of tarjeta_banco)
        Get
            ' The banks and plans below are also found by their own tarjeta_id matching this
            ' card's id.
            Return Listar(_lst_TarjetaBanco, "tarjeta_id")
        End Get
        Set(value As List(Of tarjeta_banco))
            _lst_TarjetaBanco = value
        End Set
    End Property

    Private _lst_TarjetaCobro As List(Of tarjeta_cobro)
    Public Property lst_TarjetaCobro As List(Of tarjeta_cobro)
        Get
            Return Listar(_lst_TarjetaCobro, "tarjeta_id")
        End Get
        Set(value As List(Of tarjeta_cobro))
            _lst_TarjetaCobro = value
        End Set
    End Property
End Class
