''' <summary>The current-account (instalments) detail of a payment.</summary>
Public Class pago_ctacte
    Inherits ClsEntidadBase(Of pago_ctacte)

    Public Property pago_id As Integer
    ''' <summary>
    ''' Number of instalments; pago.v_importe_cuota and PrimerCuota treat 0 or 1 as a single
    ''' payment.
    ''' </summary>
    Public Property cuotas As Integer
    ''' <summary>
    ''' First due date, exposed as pago.v_PrimerVencimiento.
    ''' </summary>
    Public Property vencimiento As Date
    Public Property comprobante As String

    Private _Pago As pago
    Public Property Pago As pago
        Get
            Return Navegar(_Pago, pago_id)
        End Get
        Set(value As pago)
            _Pago = value
        End Set
    End Property

    ''' <summary>
    ''' Loads the detail rows of several payments in one call; group them by pago_id.
    ''' </summary>
    Public Shared Function FillListByPagoIds(ids As List(Of Integer), conn As MySql.Data.MySqlClient.MySqlConnection) As List(Of pago_ctacte)
        Return FillListByColumna("pago_id", ids, conn)
    End Function
End Class
