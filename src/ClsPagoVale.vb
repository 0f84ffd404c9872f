' Loads pago_vale records through pago_vale.FillListByFilter into lstPagoVale, then drops any
' whose id is in lstPagoValeBlack. lstPagoValeBlack should be filled before CargarValesDisponibles
' is called, because that call overwrites lstPagoVale.
Imports MySql.Data.MySqlClient
Imports modEntities

Public Class ClsPagoVale
    Inherits ClsMain

    Private _PagoVale As pago_vale
    ''' <summary>
    ''' The getter creates an empty instance when the field is Nothing, so reading the property
    ''' never returns Nothing, even after Nothing is assigned.
    ''' </summary>
    Property PagoVale() As pago_vale
        Get
            If _PagoVale Is Nothing Then _PagoVale = New pago_vale
            Return _PagoVale
        End Get
        Set(ByVal value As pago_vale)
            _PagoVale = value
        End Set
    End Property

    Private _lstPagoVale As List(Of pago_vale)
    Public Property lstPagoVale() As List(Of pago_vale)
        Get
            If _lstPagoVale Is Nothing Then _lstPagoVale = New List(Of pago_vale)
            Return _lstPagoVale
        End Get
        Set(ByVal value As List(Of pago_vale))
            _lstPagoVale = value
        End Set
    End Property

    Private _lstPagoValeBlack As List(Of pago_vale)
    Public Property lstPagoValeBlack() As List(Of pago_vale)
        Get
            If _lstPagoValeBlack Is Nothing Then _lstPagoValeBlack = New List(Of pago_vale)
            Return _lstPagoValeBlack
        End Get
        Set(ByVal value As List(Of pago_vale))
            _lstPagoValeBlack = value
        End Set
    End Property

    Public Sub CargarValesDisponibles()

        ' Stays 0 when caja control is off or the session's operation caja is closed, and 0 is
        ' then passed as the caja filter.
        Dim intCaja As Integer = 0

        If caja.UsaControlDeCaja Then
            intCaja = 0
            If Not ClsVariablesSesion.Instancia.CajaOperacion.vCerrada Then
                intCaja = ClsVariablesSesion.Instancia.CajaOperacion.caja_id
            End If
        End If

        lstPagoVale = pago_vale.FillListByFilter(getConn, True, intCaja, Date.MinValue, Date.MinValue, False)
        ' Filters by id: loaded ids 1, 2, 3 with lstPagoValeBlack holding id 2 leave 1 and 3.
        lstPagoVale = lstPagoVale.FindAll(Function(x) Not lstPagoValeBlack.Exists(Function(y) y.id = x.id))

    End Sub

End Class
