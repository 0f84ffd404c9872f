''' <summary>A loan granted (OTORGADO) or requested (SOLICITADO) by the branch, paid in installments.</summary>
Public Class prestamo
    Inherits ClsEntidadBase(Of prestamo)

    ''' <summary>
    ''' The filter below compares it with the literals OTORGADO and SOLICITADO.
    ''' </summary>
    Public Property tipo As String
    Public Property entidad_id As Integer
    Public Property sucursal_id As Integer
    Public Property nro_prestamo As String
    Public Property fecha As Date
    Public Property vencimiento As Date
    Public Property cuotas As Integer
    ''' <summary>The interest rate, in percent of the total.</summary>
    Public Property interes As Decimal
    Public Property proceso_id As Integer
    Public Property proceso_recibido_id As Integer

    ''' <summary>Whether its entries are conciliated; kept in adicionales so receiving posts them alike.</summary>
    Public Property v_conciliado As Boolean
        Get
            ' When the adicional is absent the loan counts as conciliated (True); otherwise the
            ' stored value goes through CBool.
            Return CBool(If(getAdicional("conciliado"), True))
        End Get
        Set(value As Boolean)
            setAdicional("conciliado", value)
        End Set
    End Property

#Region "Navegacion"
    Private _Entidad As entidad
    Public Property Entidad As entidad
        Get
            Return Navegar(_Entidad, entidad_id)
        End Get
        Set(value As entidad)
            _Entidad = value
        End Set
    End Property

    Private _Sucursal As sucursal
    Public Property Sucursal As sucursal
        Get
            Return Navegar(_Sucursal, sucursal_id)
        End Get
        Set(value As sucursal)
            _Sucursal = value
        End Set
    End Property

    Private _Proceso As proceso
    Public Property Proceso As proceso
        Get
            Return Navegar(_Proceso, proceso_id)
        End Get
        Set(value As proceso)
            _Proceso = value
        End Set
    End Property

    Private _ProcesoRecibido As proceso
    Public Property ProcesoRecibido As proceso
        Get
            Return Navegar(_ProcesoRecibido, proceso_recibido_id)
        End Get
        Set(value As proceso)
            _ProcesoRecibido = value
        End Set
    End Property

    Private _lst_PrestamoLinea As List(Of prestamo_linea)
    Public Property lst_PrestamoLinea As List(Of prestamo_linea)
        Get
            Return Listar(_lst_PrestamoLinea, "prestamo_id")
        End Get
        Set(value As List(Of prestamo_linea))
            _lst_PrestamoLinea = value
        End Set
    End Property
#End Region

    ''' <summary>True when the counterpart is a branch (its entidad is that of a sucursal).</summary>
    Public ReadOnly Property v_Interno As Boolean
        Get
            If entidad_id = 0 Then Return False
            ' Runs a query on every read; a zero entidad_id returns False without querying.
            Return Escalar("SELECT 1 FROM sucursal WHERE entidad_id = @p0 LIMIT 1", getConn, entidad_id) IsNot Nothing
        End Get
    End Property

    Public ReadOnly Property v_Entidad As String
        Get
            Return Entidad.AyN
        End Get
    End Property

#Region "Importes por moneda"
    Private ReadOnly Property Cuotas1 As Integer
        Get
            ' A cuotas of 0 or less counts as 1, so the divisions below never divide by zero and
            ' the first instalment takes the whole amount.
            Return Math.Max(cuotas, 1)
        End Get
    End Property

    Private Function Lineas(M As moneda) As IEnumerable(Of prestamo_linea)
        ' The lines are filtered again on every call, so each v_ amount below re-reads
        ' lst_PrestamoLinea.
        Return lst_PrestamoLinea.Where(Function(l) l.Forma_pago.Moneda.TienenMismaBase(M))
    End Function

    ''' <summary>The lines whose currency has M's base, in their currency.</summary>
    Public Function v_Total(M As moneda) As Decimal
        Return Math.Round(Lineas(M).Sum(Function(l) l.importe), 2)
    End Function

    Public Function v_TotalPeso(M As moneda) As Decimal
        Return Math.Round(Lineas(M).Sum(Function(l) l.v_ImportePeso), 2)
    End Function

    Public Function v_ImporteCuota(M As moneda) As Decimal
        ' Rounded per instalment, which is why the first instalment is computed separately.
        Return Math.Round(v_Total(M) / Cuotas1, 2)
    End Function

    Public Function v_ImporteCuotaPeso(M As moneda) As Decimal
        Return Math.Round(v_TotalPeso(M) / Cuotas1, 2)
    End Function

    ''' <summary>The first installment takes the rounding remainder.</summary>
    Public Function v_PrimerCuota(M As moneda) As Decimal
        ' Example: a total of 100.00 in 3 instalments gives 33.33 each; the first is 100.00 −
        ' 66.66 = 33.34, so the instalments add back to the total.
        Return v_Total(M) - v_ImporteCuota(M) * (Cuotas1 - 1)
    End Function

    Public Function v_PrimerCuotaPeso(M As moneda) As Decimal
        ' Same remainder rule on the peso totals.
        Return v_TotalPeso(M) - v_ImporteCuotaPeso(M) * (Cuotas1 - 1)
    End Function

    Public Function v_Interes(M As moneda) As Decimal
        ' Interest is charged on the whole total, not per instalment: 100.00 at 5 gives 5.00.
        Return Math.Round(v_Total(M) * interes / 100, 2)
    End Function

    Public Function v_InteresPeso(M As moneda) As Decimal
        Return Math.Round(v_TotalPeso(M) * interes / 100, 2)
    End Function

    Public Function v_InteresCuota(M As moneda) As Decimal
        ' Example: 10.00 of interest over 3 instalments gives 3.33 each.
        Return Math.Round(v_Interes(M) / Cuotas1, 2)
    End Function

    Public Function v_InteresCuotaPeso(M As moneda) As Decimal
        Return Math.Round(v_InteresPeso(M) / Cuotas1, 2)
    End Function

    Public Function v_PrimerInteres(M As moneda) As Decimal
        ' That 10.00 example leaves 10.00 − 6.66 = 3.34 for the first instalment.
        Return v_Interes(M) - v_InteresCuota(M) * (Cuotas1 - 1)
    End Function

    Public Function v_PrimerInteresPeso(M As moneda) As Decimal
        Return v_InteresPeso(M) - v_InteresCuotaPeso(M) * (Cuotas1 - 1)
    End Function
#End Region

    ''' <summary>
    ''' The loans of the session branch of that tipo dated between desde and hasta (whole days). For
    ''' SOLICITADO it adds the internal OTORGADO loans that other branches granted to this one, so
    ''' that they can be received here.
    ''' </summary>
    Public Shared Function FillListByFilter(conn As MySql.Data.MySqlClient.MySqlConnection, desde As Date, hasta As Date, tipo As String) As List(Of prestamo)
        ' The bound is the start of the day after hasta, so the whole hasta day is included.
        ' Date.MaxValue is used directly because adding a day to it would overflow.
        Dim hastaFin = If(hasta.Date < Date.MaxValue.Date, hasta.Date.AddDays(1), Date.MaxValue)
        ' The second branch applies only to SOLICITADO. It adds OTORGADO loans of other branches
        ' whose entidad_id is the session branch's entity, and entidad_id > 0 keeps out loans with
        ' no counterpart.
        Dim sql = "SELECT * FROM prestamo WHERE fecha >= @p0 AND fecha < @p1 AND ((tipo = @p2 AND sucursal_id = @p3) " &
                  "OR (@p2 = 'SOLICITADO' AND tipo = 'OTORGADO' AND sucursal_id <> @p3 AND entidad_id > 0 " &
                  "AND entidad_id IN (SELECT entidad_id FROM sucursal WHERE id = @p3))) ORDER BY fecha DESC, id DESC"
        ' desde is cut to its date; a Date.MinValue desde therefore sets no practical lower limit.
        Return Consulta(sql, conn, desde.Date, hastaFin, tipo, ClsVariablesSesion.Instancia.Sucursal.id)
    End Function
End Class
