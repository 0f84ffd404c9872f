''' <summary>A collector's commission accrued on a receipt, paid through a payment order.</summary>
Public Class comision_devengada
    Inherits ClsEntidadBase(Of comision_devengada)

    Public Property fecha As Date
    Public Property importe As Decimal
    Public Property comision_id As Integer
    Public Property rubro_id As Integer
    Public Property usuario_id As Integer
    Public Property proceso_id As Integer
    Public Property total_calculo As Decimal
    ''' <summary>The proceso of the payment order that pays the commission.</summary>
    Public Property devengado_proceso_id As Integer

    Public Shared Function FillListByProceso(proceso_id As Integer, conn As MySql.Data.MySqlClient.MySqlConnection) As List(Of comision_devengada)
        Return FillListByColumna("proceso_id", New List(Of Integer) From {proceso_id}, conn)
    End Function
End Class
