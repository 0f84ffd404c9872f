Imports MySql.Data.MySqlClient

''' <summary>A line of an expense: an expense type or a tax, in a currency, for a branch.</summary>
Public Class gasto_linea
    Inherits ClsEntidadBase(Of gasto_linea)

    ''' <summary>
    ''' gasto.lst_GastoLinea lists lines by this key, and FillListAgrupadoBySucursal joins lines to
    ''' the chosen expenses through it.
    ''' </summary>
    Public Property gasto_id As Integer
    ''' <summary>
    ''' v_Tipo checks this before impuesto_id, so a line with both set shows the expense type.
    ''' </summary>
    Public Property gasto_tipo_id As Integer
    ''' <summary>
    ''' Any value above 0 makes the line a tax line (v_tieneIva).
    ''' </summary>
    Public Property impuesto_id As Integer
    Public Property libro_diario_id As Integer
    ''' <summary>
    ''' gasto.FillListByFilter keeps an expense when any of its lines has the requested branch.
    ''' </summary>
    Public Property sucursal_id As Integer
    ''' <summary>
    ''' gasto.v_Total(m) adds this line's vSubtotal only when its currency has the same base as m.
    ''' </summary>
    Public Property moneda_id As Integer
    Public Property vto As Date
    Public Property descripcion As String
    Public Property cantidad As Decimal
    Public Property importe As Decimal

    Private _Moneda As moneda
    Public Property Moneda As moneda
        Get
            Return Navegar(_Moneda, moneda_id)
        End Get
        Set(value As moneda)
            _Moneda = value
        End Set
    End Property

    Private _Gasto_tipo As gasto_tipo
    Public Property Gasto_tipo As gasto_tipo
        Get
            Return Navegar(_Gasto_tipo, gasto_tipo_id)
        End Get
        Set(value As gasto_tipo)
            _Gasto_tipo = value
        End Set
    End Property

    Private _Impuesto As impuesto
    Public Property Impuesto As impuesto
        Get
            Return Navegar(_Impuesto, impuesto_id)
        End Get
        Set(value As impuesto)
            _Impuesto = value
        End Set
    End Property

    Private _LibroDiario As libro_diario
    Public Property LibroDiario As libro_diario
        Get
            Return Navegar(_LibroDiario, libro_diario_id)
        End Get
        Set(value As libro_diario)
            _LibroDiario = value
        End Set
    End Property

    Public ReadOnly Property vSubtotal As Decimal
        Get
            ' Stays in the line's own currency, e.g. cantidad 3 × importe 12.50 = 37.50.
            Return cantidad * importe
        End Get
    End Property

    Public ReadOnly Property vSubtotalPeso As Decimal
        Get
            ' Rounded per line, so gasto.v_totalPeso adds up already rounded amounts and can
            ' differ from rounding the sum once.
            Return Math.Round(Moneda.Cotizar(vSubtotal), 2)
        End Get
    End Property

    ''' <summary>The expense type, or the tax, of the line.</summary>
    Public ReadOnly Property v_Tipo As String
        Get
            ' A missing type or tax row makes Navegar's result decide what happens here.
            If gasto_tipo_id > 0 Then Return Gasto_tipo.descripcion
            If impuesto_id > 0 Then Return Impuesto.nombre
            Return ""
        End Get
    End Property

    Public ReadOnly Property v_moneda As String
        Get
            Return Moneda.simbolo
        End Get
    End Property

    ''' <summary>True for a tax line.</summary>
    Public ReadOnly Property v_tieneIva As Boolean
        Get
            Return impuesto_id > 0
        End Get
    End Property

    ''' <summary>
    ''' The lines of the supplier's last expenses (at most limite of them) that are not grouped into
    ''' another expense, added up per branch, expense type, tax and currency.
    ''' </summary>
    Public Shared Function FillListAgrupadoBySucursal(proveedor_id As Integer, limite As Integer, conn As MySqlConnection) As List(Of gasto_linea)
        ' The subquery keeps only the supplier's newest limite expenses that are neither annulled
        ' nor grouped. Each group gets cantidad 1 and importe set to the sum of cantidad ×
        ' importe, so vSubtotal still gives the group total. For example, 2 × 10 and 1 × 5 give
        ' cantidad 1 and importe 25. descripcion and vto take the group's largest value.
        Return Consulta("SELECT gl.sucursal_id, gl.gasto_tipo_id, gl.impuesto_id, gl.moneda_id, MAX(gl.descripcion) AS descripcion, " &
                        "1 AS cantidad, SUM(gl.cantidad * gl.importe) AS importe, MAX(gl.vto) AS vto " &
                        "FROM gasto_linea gl JOIN (SELECT id FROM gasto WHERE proveedor_id = @p0 AND anulado = 0 AND gasto_id = 0 " &
                        "ORDER BY fecha DESC, id DESC LIMIT @p1) g ON g.id = gl.gasto_id " &
                        "GROUP BY gl.sucursal_id, gl.gasto_tipo_id, gl.impuesto_id, gl.moneda_id", conn, proveedor_id, limite)
    End Function
End Class
