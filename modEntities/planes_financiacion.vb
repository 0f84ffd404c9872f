''' <summary>A financing plan of the company for a payment method (forma_pago_id 0: the default plans).</summary>
Public Class planes_financiacion
    Inherits ClsEntidadBase(Of planes_financiacion)

    Public Property empresa_id As Integer
    Public Property forma_pago_id As Integer
    Public Property cuota As Integer
    ''' <summary>Interest as a percentage of the amount.</summary>
    Public Property interes As Decimal
    ''' <summary>Days from today to the first due date; with adicional "vencimiento_fijo" the day of the month instead.</summary>
    Public Property dias_vencimiento As Integer
    Public Property cuenta_interes_id As Integer

    ''' <summary>The amount the plan is shown for; not stored.</summary>
    Public Property total2Calculo As Decimal
    Public Property npCombinable As Boolean = True

    ''' <summary>Each instalment: the amount with the interest, divided by the instalments.</summary>
    Public ReadOnly Property v_importe As Decimal
        Get
            Dim total = total2Calculo * (1 + interes / 100)
            Return Math.Round(If(cuota > 0, total / cuota, total), 2, MidpointRounding.AwayFromZero)
        End Get
    End Property

    Public ReadOnly Property vVencimientoFijo As Boolean
        Get
            Dim v = getAdicional("vencimiento_fijo")
            Return v IsNot Nothing AndAlso {"1", "TRUE", "SI"}.Contains(v.ToString().Trim().ToUpper())
        End Get
    End Property

    Public ReadOnly Property vTipoVencimiento As String
        Get
            If vVencimientoFijo Then Return "Día " & dias_vencimiento & " del mes"
            Return dias_vencimiento & " días"
        End Get
    End Property

    Public ReadOnly Property vCuotaCombinacion As String
        Get
            Return cuota & If(npCombinable, "", " (NO COMBINABLE)")
        End Get
    End Property

    ''' <summary>The first due date counted from desde (Date.MinValue: today).</summary>
    Public Function CalcularVencimiento(desde As Date) As Date
        If desde = Date.MinValue Then desde = FechaHoy
        If Not vVencimientoFijo Then Return desde.AddDays(dias_vencimiento)
        ' Fixed day of the month: this month's when still ahead, otherwise next month's.
        Dim mes = New Date(desde.Year, desde.Month, 1)
        If desde.Day >= dias_vencimiento Then mes = mes.AddMonths(1)
        Return mes.AddDays(Math.Min(Math.Max(dias_vencimiento, 1), Date.DaysInMonth(mes.Year, mes.Month)) - 1)
    End Function
End Class
