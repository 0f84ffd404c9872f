Imports MySql.Data.MySqlClient

''' <summary>
''' A journal line as the bank reconciliation shows it (the view libro_diario_av over
''' libro_diario), with the documents of its process and its running balances.
''' </summary>
Public Class libro_diario_av
    Inherits ClsEntidadBase(Of libro_diario_av)

    ''' <summary>
    ''' These columns match those of libro_diario one for one; FromLibroDiario copies each by hand,
    ''' so a column added here has to be copied there as well or it stays at its default.
    ''' </summary>
    Public Property cuenta_id As Integer
    Public Property entidad_id As Integer
    Public Property debe As Decimal
    Public Property haber As Decimal
    Public Property proceso_id As Integer
    Public Property vencimiento As Date
    Public Property cuota As Integer
    Public Property cuotas As Integer
    Public Property conciliado As Boolean
    Public Property reg_real As Boolean
    Public Property sucursal_id As Integer
    Public Property moneda_id As Integer
    Public Property comprobante As String
    Public Shadows Property fechahora As DateTime
    Public Property factura_id As Integer
    Public Property nro_cuota As Integer
    Public Property grupo_cuenta_id As Integer
    Public Property group_concat_id As String

    ''' <summary>Running balances, computed by the caller.</summary>
    Public Property saldo As Decimal
    Public Property v_SaldoConciliado As Decimal

    ''' <summary>Copies the columns of a journal line.</summary>
    Public Sub FromLibroDiario(ld As libro_diario)
        id = ld.id
        cuenta_id = ld.cuenta_id
        entidad_id = ld.entidad_id
        debe = ld.debe
        haber = ld.haber
        proceso_id = ld.proceso_id
        vencimiento = ld.vencimiento
        cuota = ld.cuota
        cuotas = ld.cuotas
        conciliado = ld.conciliado
        reg_real = ld.reg_real
        sucursal_id = ld.sucursal_id
        moneda_id = ld.moneda_id
        comprobante = ld.comprobante
        fechahora = ld.fechahora
        factura_id = ld.factura_id
        nro_cuota = ld.nro_cuota
        ' Reads libro_diario's getter, which falls back to cuenta_id: a line with no group set and
        ' cuenta_id 12 gives 12 here, and this plain property keeps that value.
        grupo_cuenta_id = ld.grupo_cuenta_id
        group_concat_id = ld.group_concat_id
        adicionales = ld.adicionales
        ' Copying id and EstadoFila keeps this row tied to the same saved line and its row state,
        ' such as a line marked "D".
        EstadoFila = ld.EstadoFila
    End Sub

#Region "Importes"
    ''' <summary>
    ''' Positive when the line debits the account: debe 100 and haber 30 give 70.
    ''' </summary>
    Public Function v_Importe() As Decimal
        Return debe - haber
    End Function

    ''' <summary>What the adjustment processes of its process post on this line's account and currency.</summary>
    Public ReadOnly Property v_ajuste As Decimal
        Get
            ' Sums afresh on each read over the lines of every process in Proceso.lstProceso,
            ' keeping those on this account and currency that are not marked "D": lines of 50 debe
            ' and 20 haber give 30.
            Return Proceso.lstProceso.SelectMany(Function(p) p.lst_libro_diario).
                Where(Function(l) l.cuenta_id = cuenta_id AndAlso l.moneda_id = moneda_id AndAlso l.EstadoFila <> "D"c).
                Sum(Function(l) l.debe - l.haber)
        End Get
    End Property

    Public ReadOnly Property v_ImporteAjustado As Decimal
        Get
            ' A credit of 500 (debe 0, haber 500) with v_ajuste 20 gives -480.
            Return debe - haber + v_ajuste
        End Get
    End Property
#End Region

#Region "Visualización"
    Public ReadOnly Property v_concepto As String
        Get
            ' Trim drops the joining space when the category name or comprobante is empty.
            Return (Proceso.v_CategoriaNombre & " " & comprobante).Trim()
        End Get
    End Property

    ''' <summary>The other accounts of the entry.</summary>
    Public ReadOnly Property v_contraparte As String
        Get
            ' Only lines of the same currency count, and Distinct keeps each account description
            ' once even when the account appears on several lines.
            Return String.Join(", ", Proceso.lst_libro_diario.Where(Function(l) l.cuenta_id <> cuenta_id AndAlso l.moneda_id = moneda_id).
                                     Select(Function(l) l.Cuenta.descripcion).Distinct())
        End Get
    End Property

    Public ReadOnly Property v_Usuario As String
        Get
            ' A zero usuario_id means the line has no reconciliation user, so no user is looked
            ' up; a user id with no row also gives the empty text.
            If Banco_Conciliacion.usuario_id = 0 Then Return ""
            Return If(usuario.FillById(Banco_Conciliacion.usuario_id, getConn)?.AyN, "")
        End Get
    End Property

    Public ReadOnly Property v_ObservacionBancoConciliacion As String
        Get
            ' Banco_Conciliacion returns an empty row when none exists, so this reads without a
            ' null check.
            Return Banco_Conciliacion.observaciones
        End Get
    End Property
#End Region

#Region "Navegación"
    Private _Proceso As proceso
    Public Property Proceso As proceso
        Get
            Return Navegar(_Proceso, proceso_id)
        End Get
        Set(value As proceso)
            _Proceso = value
        End Set
    End Property

    ''' <summary>The first row of E with this line's process, or an empty one.</summary>
    Private Function DelProceso(Of E As {ClsEntidadBase(Of E), New})(ByRef campo As E) As E
        ' campo is the caller's backing field passed by reference, so the loaded row, or the empty
        ' E when none is found, is stored there and later reads run no query.
        If campo Is Nothing Then
            ' A process id of 0 skips the query; otherwise only the first row loaded for the
            ' process is kept.
            campo = If(proceso_id = 0, Nothing, ClsEntidadBase(Of E).FillListByProcesoIds(New List(Of Integer) From {proceso_id}, getConn).FirstOrDefault())
            If campo Is Nothing Then campo = New E
        End If
        Return campo
    End Function

    ''' <summary>The first row of E that points at this line (libro_diario_id), or an empty one.</summary>
    Private Function DelLibroDiario(Of E As {ClsEntidadBase(Of E), New})(ByRef campo As E) As E
        ' Same caching as DelProceso: the field is filled once, with the first row Listar finds
        ' for libro_diario_id or an empty E.
        If campo Is Nothing Then
            Dim l As List(Of E) = Nothing
            campo = If(Listar(l, "libro_diario_id").FirstOrDefault(), New E)
        End If
        Return campo
    End Function

    Private _Banco_Conciliacion As banco_conciliacion
    Public Property Banco_Conciliacion As banco_conciliacion
        Get
            ' The backing field goes by reference so DelLibroDiario can store what it loads;
            ' setting the property to Nothing makes the next read query again.
            Return DelLibroDiario(_Banco_Conciliacion)
        End Get
        Set(value As banco_conciliacion)
            _Banco_Conciliacion = value
        End Set
    End Property

    Private _ChequeMovimiento As cheque_movimiento
    Public Property ChequeMovimiento As cheque_movimiento
        Get
            Return DelLibroDiario(_ChequeMovimiento)
        End Get
        Set(value As cheque_movimiento)
            _ChequeMovimiento = value
        End Set
    End Property

    Private _BancoOperacion As banco_operacion
    Public Property BancoOperacion As banco_operacion
        Get
            ' Each document property from here on loads through DelProceso into its own field, so
            ' each costs at most one query per row until its field is reset, and is an empty
            ' object when the process has no such document.
            Return DelProceso(_BancoOperacion)
        End Get
        Set(value As banco_operacion)
            _BancoOperacion = value
        End Set
    End Property

    Private _BancoGasto As banco_gasto
    Public Property BancoGasto As banco_gasto
        Get
            Return DelProceso(_BancoGasto)
        End Get
        Set(value As banco_gasto)
            _BancoGasto = value
        End Set
    End Property

    Private _BancoGastoLinea As banco_gasto_linea
    Public Property BancoGastoLinea As banco_gasto_linea
        Get
            Return DelProceso(_BancoGastoLinea)
        End Get
        Set(value As banco_gasto_linea)
            _BancoGastoLinea = value
        End Set
    End Property

    Private _OrdenPago As orden_pago
    Public Property OrdenPago As orden_pago
        Get
            Return DelProceso(_OrdenPago)
        End Get
        Set(value As orden_pago)
            _OrdenPago = value
        End Set
    End Property

    Private _TarjetaLiquidacion As tarjeta_liquidacion
    Public Property TarjetaLiquidacion As tarjeta_liquidacion
        Get
            Return DelProceso(_TarjetaLiquidacion)
        End Get
        Set(value As tarjeta_liquidacion)
            _TarjetaLiquidacion = value
        End Set
    End Property

    Private _Factura As factura
    Public Property Factura As factura
        Get
            Return DelProceso(_Factura)
        End Get
        Set(value As factura)
            _Factura = value
        End Set
    End Property

    Private _Recibo As recibo
    Public Property Recibo As recibo
        Get
            Return DelProceso(_Recibo)
        End Get
        Set(value As recibo)
            _Recibo = value
        End Set
    End Property
#End Region

#Region "Consultas"
    ''' <summary>
    ''' The lines of an account in its own currency dated (vencimiento) from desde to hasta, in date
    ''' order; soloConciliados keeps the conciliado ones. The lines of adjustment processes are
    ''' left out: they show in their parent's v_ajuste.
    ''' </summary>
    Public Shared Function FillListMovimientosBanco(conn As MySqlConnection, cuenta_id As Integer, desde As Date, hasta As Date, soloConciliados As Boolean) As List(Of libro_diario_av)
        ' Dates form a half-open range on vencimiento, and only lines in the account's own
        ' currency are taken, a currency id of 0 on the account meaning currency 1.
        Dim sql = "SELECT av.* FROM libro_diario_av av JOIN cuenta c ON c.id = av.cuenta_id" &
                  " WHERE av.cuenta_id = @p0 AND av.vencimiento >= @p1 AND av.vencimiento < @p2" &
                  " AND av.moneda_id = IF(c.moneda_id = 0, 1, c.moneda_id)" &
                  " AND av.proceso_id NOT IN (SELECT id FROM proceso WHERE proceso_id <> 0)"
        If soloConciliados Then sql &= " AND av.conciliado = 1"
        ' hasta moves to the next midnight so the whole last day is in: desde 1 March and hasta 31
        ' March 15:00 give vencimiento from 1 March 00:00 up to before 1 April 00:00.
        Return Consulta(sql & " ORDER BY av.vencimiento, av.id", conn, cuenta_id, desde.Date, hasta.Date.AddDays(1))
    End Function

    ''' <summary>The balance of an account's lines dated before desde that are reconciled with the bank.</summary>
    Public Shared Function getSaldoBancoConcilAFecha(conn As MySqlConnection, cuenta_id As Integer, desde As Date) As Decimal
        ' The inner join to banco_conciliacion drops lines with no reconciliation row, and those
        ' whose banco_conciliado date is not after 1900-01-01 are not counted either.
        Return CDec(Escalar("SELECT COALESCE(SUM(av.debe - av.haber), 0) FROM libro_diario_av av JOIN cuenta c ON c.id = av.cuenta_id" &
                            " JOIN banco_conciliacion bc ON bc.libro_diario_id = av.id" &
                            " WHERE av.cuenta_id = @p0 AND av.moneda_id = IF(c.moneda_id = 0, 1, c.moneda_id)" &
                            " AND bc.banco_conciliado > '1900-01-01' AND av.vencimiento < @p1", conn, cuenta_id, desde.Date))
    End Function
#End Region
End Class
