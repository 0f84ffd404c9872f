''' <summary>
''' A currency; pesos is id 1. cotizacion is its rate in pesos. A currency may have a base (moneda_base_id:
''' the same money in another form) and may follow the rate of another (moneda_depende_id).
''' </summary>
Public Class moneda
    Inherits ClsEntidadBase(Of moneda)
    Public Property nombre As String
    Public Property simbolo As String
    Public Property cotizacion As Decimal
    Public Property orden As Integer
    Public Property moneda_base_id As Integer
    Public Property moneda_depende_id As Integer

    Public Sub New()
    End Sub

    ''' <summary>The currency with that id.</summary>
    Public Sub New(id As Integer)
        Fill(id, getConn)
    End Sub

    Private _Moneda_Base As moneda
    Public Property Moneda_Base As moneda
        Get
            Return Navegar(_Moneda_Base, moneda_base_id)
        End Get
        Set(value As moneda)
            _Moneda_Base = value
        End Set
    End Property

    Private _lstMonedaDepende As List(Of moneda)
    ''' <summary>The currencies whose rate follows this one.</summary>
    Public Property lstMonedaDepende As List(Of moneda)
        Get
            Return Listar(_lstMonedaDepende, "moneda_depende_id")
        End Get
        Set(value As List(Of moneda))
            _lstMonedaDepende = value
        End Set
    End Property

    ''' <summary>The rate in force: that of the currency this one follows, or its own.</summary>
    Public ReadOnly Property v_cotizacion As Decimal
        Get
            If moneda_depende_id > 0 AndAlso moneda_depende_id <> id Then
                Dim m = FillById(moneda_depende_id, getConn)
                If m IsNot Nothing Then Return m.v_cotizacion
            End If
            Return cotizacion
        End Get
    End Property

    ''' <summary>The base currency, or this one when it has none.</summary>
    Public ReadOnly Property v_Base_o_Moneda As moneda
        Get
            Return If(moneda_base_id > 0, Moneda_Base, Me)
        End Get
    End Property

    Public Function TienenMismaBase(m As moneda) As Boolean
        If m Is Nothing Then Return False
        Return v_Base_o_Moneda.id = m.v_Base_o_Moneda.id
    End Function

    ''' <summary>An amount in this currency, in pesos.</summary>
    Public Function Cotizar(importe As Decimal) As Decimal
        Return Cotizar(importe, v_cotizacion)
    End Function

    Public Shared Function Cotizar(importe As Decimal, cotizacion As Decimal) As Decimal
        Return importe * cotizacion
    End Function

    ''' <summary>An amount in pesos, in this currency.</summary>
    Public Function CotizarDePeso(importePeso As Decimal) As Decimal
        If id = 1 OrElse v_cotizacion = 0 Then Return importePeso
        Return importePeso / v_cotizacion
    End Function

    ''' <summary>The banknote values of the currency (adicionales "denominaciones"), each with count 0.</summary>
    Public ReadOnly Property vLstDenominaciones As npJsonMonedaDenominaciones
        Get
            Dim d As New npJsonMonedaDenominaciones
            Dim valores = CType(getAdicional("denominaciones", GetType(List(Of Decimal))), List(Of Decimal))
            If valores IsNot Nothing Then d.lstDenominacion.AddRange(valores.OrderByDescending(Function(v) v).Select(Function(v) New npJsonMonedaDenominaciones.Denominacion With {.valor = v}))
            Return d
        End Get
    End Property
End Class
