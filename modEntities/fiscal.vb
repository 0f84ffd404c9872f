''' <summary>A fiscal printer of a point of sale.</summary>
Public Class fiscal
    Inherits ClsEntidadBase(Of fiscal)

    Public Property nombre As String
    Public Property numero As String
    Public Property pto_vta_id As Integer
    Public Property baja As Boolean
    Public Property marca As String
    ''' <summary>The id of its modelo_imp_fiscal.</summary>
    Public Property modelo As Integer
    Public Property baudios As Integer
    Public Property puerto As Integer

    Private _Pto_vta As pto_vta
    Public Property Pto_vta As pto_vta
        Get
            ' Reloads when pto_vta_id was changed after the first read.
            If _Pto_vta IsNot Nothing AndAlso _Pto_vta.id <> pto_vta_id Then _Pto_vta = Nothing
            Return Navegar(_Pto_vta, pto_vta_id)
        End Get
        Set(value As pto_vta)
            _Pto_vta = value
        End Set
    End Property

    ''' <summary>The branch of its point of sale (the printer row stores only pto_vta_id).</summary>
    Public ReadOnly Property sucursal_id As Integer
        Get
            Return Pto_vta.sucursal_id
        End Get
    End Property

    Public ReadOnly Property vEsFiscal As Boolean
        Get
            Return Pto_vta.vEsFiscal
        End Get
    End Property

    Public ReadOnly Property v_Sucursal As String
        Get
            Return Pto_vta.v_sucursal
        End Get
    End Property

    Private _LotesAbiertos As List(Of fiscal_lote)
    ''' <summary>The open lots of this printer; set to Nothing to reload.</summary>
    Public Property LotesAbiertos As List(Of fiscal_lote)
        Get
            If _LotesAbiertos Is Nothing Then
                Dim todos As List(Of fiscal_lote) = Nothing
                _LotesAbiertos = Listar(todos, "fiscal_id").FindAll(Function(l) Not l.vCerrado)
            End If
            Return _LotesAbiertos
        End Get
        Set(value As List(Of fiscal_lote))
            _LotesAbiertos = value
        End Set
    End Property
End Class
