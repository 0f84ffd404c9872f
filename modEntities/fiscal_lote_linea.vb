''' <summary>A fiscal document issued in a lot.</summary>
Public Class fiscal_lote_linea
    Inherits ClsEntidadBase(Of fiscal_lote_linea)

    ''' <summary>
    ''' fiscal_lote lists its lines by this key, adding up importe into v_Total and counting the
    ''' lines as its fiscal documents.
    ''' </summary>
    Public Property fiscal_lote_id As Integer
    ''' <summary>
    ''' Shadows, so code typed as the base class reads the inherited member, not this one.
    ''' </summary>
    Public Shadows Property fechahora As Date
    Public Property comprobante As String
    Public Property importe As Decimal

    Public ReadOnly Property v_fecha As Date
        Get
            Return fechahora
        End Get
    End Property

    Public ReadOnly Property v_Comprobante As String
        Get
            Return comprobante
        End Get
    End Property

    Public ReadOnly Property v_Importe As Decimal
        Get
            Return importe
        End Get
    End Property
End Class
