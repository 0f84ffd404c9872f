''' <summary>A category a client belongs to.</summary>
Public Class cliente_cliente_cat
    Inherits ClsEntidadBase(Of cliente_cliente_cat)

    ''' <summary>
    ''' Each row ties one client to one category; cliente.lst_ClienteClienteCat lists them by
    ''' cliente_id and reads each Cliente_cat's adicional FORMAS_PAGO.
    ''' </summary>
    Public Property cliente_id As Integer
    Public Property cliente_cat_id As Integer

    Private _Cliente_cat As cliente_cat
    Public Property Cliente_cat As cliente_cat
        Get
            Return Navegar(_Cliente_cat, cliente_cat_id)
        End Get
        Set(value As cliente_cat)
            _Cliente_cat = value
        End Set
    End Property
End Class
