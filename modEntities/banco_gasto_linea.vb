''' <summary>A line of a bank expense: an expense type or a tax, with its own process.</summary>
Public Class banco_gasto_linea
    Inherits ClsEntidadBase(Of banco_gasto_linea)

    Public Property banco_gasto_id As Integer
    Public Property proceso_id As Integer
    Public Property impuesto_id As Integer
    Public Property gasto_tipo_id As Integer
    Public Property centro_costo_id As Integer
    Public Property sucursal_id As Integer
    Public Property importe As Decimal

    Private _Banco_gasto As banco_gasto
    Public Property Banco_gasto As banco_gasto
        Get
            Return Navegar(_Banco_gasto, banco_gasto_id)
        End Get
        Set(value As banco_gasto)
            _Banco_gasto = value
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

    Private _Impuesto As impuesto
    Public Property Impuesto As impuesto
        Get
            Return Navegar(_Impuesto, impuesto_id)
        End Get
        Set(value As impuesto)
            _Impuesto = value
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

    ''' <summary>The cost centre; centro_costo_id holds its entidad_id.</summary>
    Private _CentroCosto As centro_costo
    Public Property CentroCosto As centro_costo
        Get
            If _CentroCosto Is Nothing Then
                ' The cost centre is searched in the in-memory list of ClsEnumerados.Instancia by
                ' entidad_id, not queried. An id of 0 skips the search.
                If centro_costo_id <> 0 Then _CentroCosto = ClsEnumerados.Instancia.lstCentroCostos.Find(Function(x) x.entidad_id = centro_costo_id)
                ' When no centre matches, an empty one is cached. vCentroCosto then reads its
                ' nombre without meeting Nothing, and the search is not repeated until the
                ' property is set.
                If _CentroCosto Is Nothing Then _CentroCosto = New centro_costo
            End If
            Return _CentroCosto
        End Get
        Set(value As centro_costo)
            _CentroCosto = value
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

    Public Property vCotizacionAdic As Decimal
        Get
            ' The exchange rate is kept as an extra value through getAdicional and setAdicional
            ' rather than a property column. A missing value reads as 0.
            Dim v = getAdicional("cotizacion")
            Return If(v Is Nothing, 0D, CDec(v))
        End Get
        Set(value As Decimal)
            setAdicional("cotizacion", value)
        End Set
    End Property

    Public Property vImportePesosAdic As Decimal
        Get
            ' Same storage as vCotizacionAdic. banco_gasto.v_totalPesos sums this value, so a line
            ' where it was never set adds 0 to that total.
            Dim v = getAdicional("importe_pesos")
            Return If(v Is Nothing, 0D, CDec(v))
        End Get
        Set(value As Decimal)
            setAdicional("importe_pesos", value)
        End Set
    End Property

    ''' <summary>The accounting account of its expense type, or of its tax.</summary>
    Public ReadOnly Property vCuenta As cuenta
        Get
            ' The expense type takes precedence over the tax. A line with both ids set takes its
            ' account from Gasto_tipo; with neither set, cuenta_id is 0.
            Dim cuenta_id = If(gasto_tipo_id > 0, Gasto_tipo.cuenta_id, If(impuesto_id > 0, Impuesto.cuenta_id, 0))
            ' The account is queried on every read, not cached. When FillById returns Nothing, an
            ' empty cuenta is returned instead.
            Return If(cuenta.FillById(cuenta_id, getConn), New cuenta)
        End Get
    End Property

    Public ReadOnly Property v_tipo_o_impuesto As String
        Get
            ' This uses the same precedence as vCuenta: the expense type's description, else the
            ' tax name, else an empty string.
            Return If(gasto_tipo_id > 0, Gasto_tipo.descripcion, If(impuesto_id > 0, Impuesto.v_nombre, ""))
        End Get
    End Property

    Public ReadOnly Property vCentroCosto As String
        Get
            Return CentroCosto.nombre
        End Get
    End Property

    Public ReadOnly Property v_sucursal_nombre As String
        Get
            Return Sucursal.nombre
        End Get
    End Property

    Public ReadOnly Property vMonedaSimbolo As String
        Get
            ' The currency comes from line to expense to the expense's bank account, so every line
            ' of one expense shows the same symbol.
            Return Banco_gasto.Banco_sucursal_cuenta.Moneda.simbolo
        End Get
    End Property

    Public Sub FillBybanco_gasto_linea(id As Integer, conn As MySql.Data.MySqlClient.MySqlConnection)
        ' Loads this same object in place through Fill.
        Fill(id, conn)
    End Sub
End Class
