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

    Private _lstCaja As List(Of caja)
    Public Property lstCaja As List(Of caja)
        Get
            Return Cargar(_lstCaja)
        End Get
        Set(value As List(Of caja))
            _lstCaja = value
        End Set
    End Property

    Private _lst_caja_pto_vta As List(Of caja_pto_vta)
    Public Property lst_caja_pto_vta As List(Of caja_pto_vta)
        Get
            Return Cargar(_lst_caja_pto_vta)
        End Get
        Set(value As List(Of caja_pto_vta))
            _lst_caja_pto_vta = value
        End Set
    End Property

    Private _lstPtoVta As List(Of pto_vta)
    Public Property lstPtoVta As List(Of pto_vta)
        Get
            Return Cargar(_lstPtoVta)
        End Get
        Set(value As List(Of pto_vta))
            _lstPtoVta = value
        End Set
    End Property

    Private _lstPtoVtaSucursal As List(Of pto_vta)
    Public Property lstPtoVtaSucursal As List(Of pto_vta)
        Get
            If _lstPtoVtaSucursal Is Nothing Then _lstPtoVtaSucursal = pto_vta.FillListBySucursal(ClsVariablesSesion.Instancia.Sucursal.id, getConn)
            Return _lstPtoVtaSucursal
        End Get
        Set(value As List(Of pto_vta))
            _lstPtoVtaSucursal = value
        End Set
    End Property

    Private _lst_Fiscal As List(Of fiscal)
    Public Property lst_Fiscal As List(Of fiscal)
        Get
            Return Cargar(_lst_Fiscal)
        End Get
        Set(value As List(Of fiscal))
            _lst_Fiscal = value
        End Set
    End Property

    Private _lstModelosImpresorasFiscales As List(Of modelo_imp_fiscal)
    Public Property lstModelosImpresorasFiscales As List(Of modelo_imp_fiscal)
        Get
            Return Cargar(_lstModelosImpresorasFiscales)
        End Get
        Set(value As List(Of modelo_imp_fiscal))
            _lstModelosImpresorasFiscales = value
        End Set
    End Property

    ''' <summary>Who may see and change a parametro.</summary>
    Public Enum Acceso
        SISTEMA
        INTERNO
        PUBLICO
    End Enum

    Public ReadOnly Property lst_tipo_ingreso_pertenece As New List(Of String) From {"INGRESOS BANCARIOS", "INGRESOS GENERALES"}
    Public ReadOnly Property lstTipoMaterial As New List(Of String) From {"INSUMO", "REPUESTO", "SERVICIO"}
    Public ReadOnly Property lst_tipoImpuesto As New List(Of String) From {"CREDITO", "DEBITO"}
    Public ReadOnly Property lstImpuestoGrupo As New List(Of String) From {"IVA", "SUNTUARIO", "PERCEPCION", "OTROS"}
    Public ReadOnly Property lst_baseCalculoImpuesto As New List(Of String) From {"NETO", "TOTAL"}
    Public ReadOnly Property lstRetencionTipo As New List(Of String) From {"EFECTUADA", "SUFRIDA"}
    Public ReadOnly Property lstRetencionTributo As New List(Of String) From {"GANANCIAS", "IVA", "INGRESOS BRUTOS", "SUSS"}
    Public ReadOnly Property lst_Cred_Deb_Tipo_Aplicable As New List(Of String) From {"CLIENTE", "PROVEEDOR"}

    Private _lstIngresoTipo As List(Of ingreso_tipo)
    Public Property lstIngresoTipo As List(Of ingreso_tipo)
        Get
            Return Cargar(_lstIngresoTipo)
        End Get
        Set(value As List(Of ingreso_tipo))
            _lstIngresoTipo = value
        End Set
    End Property

    Private _lstMaterial As List(Of material)
    Public Property lstMaterial As List(Of material)
        Get
            Return Cargar(_lstMaterial)
        End Get
        Set(value As List(Of material))
            _lstMaterial = value
        End Set
    End Property

    Private _lst_Moneda As List(Of moneda)
    Public Property lst_Moneda As List(Of moneda)
        Get
            Return Cargar(_lst_Moneda)
        End Get
        Set(value As List(Of moneda))
            _lst_Moneda = value
        End Set
    End Property

    Private _lst_impuesto As List(Of impuesto)
    Public Property lst_impuesto As List(Of impuesto)
        Get
            Return Cargar(_lst_impuesto)
        End Get
        Set(value As List(Of impuesto))
            _lst_impuesto = value
        End Set
    End Property

    Private _lst_credDebTipo As List(Of cred_deb_tipo)
    Public Property lst_credDebTipo As List(Of cred_deb_tipo)
        Get
            Return Cargar(_lst_credDebTipo)
        End Get
        Set(value As List(Of cred_deb_tipo))
            _lst_credDebTipo = value
        End Set
    End Property

    Private _Empresas As List(Of empresa)
    Public Property Empresas As List(Of empresa)
        Get
            Return Cargar(_Empresas)
        End Get
        Set(value As List(Of empresa))
            _Empresas = value
        End Set
    End Property
End Class
