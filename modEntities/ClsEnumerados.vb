''' <summary>Lists the forms read often, loaded on first read; set one to Nothing to reload it.</summary>
Public Class ClsEnumerados
    Inherits ClsMain

    Private Shared _instancia As ClsEnumerados
    Public Shared ReadOnly Property Instancia As ClsEnumerados
        Get
            If _instancia Is Nothing Then _instancia = New ClsEnumerados
            Return _instancia
        End Get
    End Property

    Private Function Cargar(Of E As {ClsEntidadBase(Of E), New})(ByRef campo As List(Of E)) As List(Of E)
        If campo Is Nothing Then campo = ClsEntidadBase(Of E).FillList(getConn)
        Return campo
    End Function

    Public ReadOnly Property lst_tipo_gasto_pertenece As New List(Of String) From {"GASTOS BANCARIOS", "GASTOS GENERALES"}

    Private _lst_Gasto_tipo As List(Of gasto_tipo)
    Public Property lst_Gasto_tipo As List(Of gasto_tipo)
        Get
            Return Cargar(_lst_Gasto_tipo)
        End Get
        Set(value As List(Of gasto_tipo))
            _lst_Gasto_tipo = value
        End Set
    End Property

    Private _Cuentas As List(Of cuenta)
    Public Property Cuentas As List(Of cuenta)
        Get
            Return Cargar(_Cuentas)
        End Get
        Set(value As List(Of cuenta))
            _Cuentas = value
        End Set
    End Property

    Private _lstCentroCostos As List(Of centro_costo)
    Public Property lstCentroCostos As List(Of centro_costo)
        Get
            Return Cargar(_lstCentroCostos)
        End Get
        Set(value As List(Of centro_costo))
            _lstCentroCostos = value
        End Set
    End Property

    Private _Formas_Pago As List(Of forma_pago)
    Public Property Formas_Pago As List(Of forma_pago)
        Get
            Return Cargar(_Formas_Pago)
        End Get
        Set(value As List(Of forma_pago))
            _Formas_Pago = value
        End Set
    End Property

    Private _lstFormasPagoSucursal As List(Of forma_pago_sucursal)
    Public Property lstFormasPagoSucursal As List(Of forma_pago_sucursal)
        Get
            Return Cargar(_lstFormasPagoSucursal)
        End Get
        Set(value As List(Of forma_pago_sucursal))
            _lstFormasPagoSucursal = value
        End Set
    End Property

    Private _lst_PlanesFinanciacion As List(Of planes_financiacion)
    Public Property lst_PlanesFinanciacion As List(Of planes_financiacion)
        Get
            Return Cargar(_lst_PlanesFinanciacion)
        End Get
        Set(value As List(Of planes_financiacion))
            _lst_PlanesFinanciacion = value
        End Set
    End Property

    Private _lst_cuenta_digital As List(Of cuenta_digital)
    Public Property lst_cuenta_digital As List(Of cuenta_digital)
        Get
            Return Cargar(_lst_cuenta_digital)
        End Get
        Set(value As List(Of cuenta_digital))
            _lst_cuenta_digital = value
        End Set
    End Property

    Public ReadOnly Property lst_Recibo_Tipo As New List(Of String) From {"X", "T"}
End Class
