''' <summary>A bank that issues a card (optionally for one plan, tarjeta_cobro_id).</summary>
Public Class tarjeta_banco
    Inherits ClsEntidadBase(Of tarjeta_banco)

    Public Property tarjeta_id As Integer
    Public Property banco_id As Integer
    ''' <summary>
    ''' tarjeta_cobro_id narrows the bank to one plan of the card.
    ''' </summary>
    Public Property tarjeta_cobro_id As Integer

    Private _Banco As banco
    Public Property Banco As banco
        Get
            Return Navegar(_Banco, banco_id)
        End Get
        Set(value As banco)
            _Banco = value
        End Set
    End Property

    Public ReadOnly Property v_banco As String
        Get
            ' Reads the name through the Banco navigation for banco_id, so each call depends on
            ' that bank being reachable.
            Return Banco.nombre
        End Get
    End Property
End Class
