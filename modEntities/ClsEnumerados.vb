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

    Private Function Cargar(Of E As {ClsEntidadBase(Of E), New})(ByRef campo As List(Of E), filtro As Predicate(Of E)) As List(Of E)
        If campo Is Nothing Then campo = ClsEntidadBase(Of E).FillList(getConn).FindAll(filtro)
        Return campo
    End Function

    Private _lst_Banco As List(Of banco)
    Public Property lst_Banco As List(Of banco)
        Get
            Return Cargar(_lst_Banco)
        End Get
        Set(value As List(Of banco))
            _lst_Banco = value
        End Set
    End Property

    Private _lst_banco_sucursal As List(Of banco_sucursal)
    Public Property lst_banco_sucursal As List(Of banco_sucursal)
        Get
            Return Cargar(_lst_banco_sucursal)
        End Get
        Set(value As List(Of banco_sucursal))
            _lst_banco_sucursal = value
        End Set
    End Property

    Private _lst_banco_sucursal_cuenta As List(Of banco_sucursal_cuenta)
    Public Property lst_banco_sucursal_cuenta As List(Of banco_sucursal_cuenta)
        Get
            Return Cargar(_lst_banco_sucursal_cuenta)
        End Get
        Set(value As List(Of banco_sucursal_cuenta))
            _lst_banco_sucursal_cuenta = value
        End Set
    End Property

    ''' <summary>Active bank accounts (baja 1900-01-01) of the session's company.</summary>
    Private _lst_CuentasBancarias As List(Of banco_sucursal_cuenta)
    Public Property lst_CuentasBancarias As List(Of banco_sucursal_cuenta)
        Get
            Return Cargar(_lst_CuentasBancarias, Function(x) x.baja.Year <= 1900 AndAlso x.empresa_id = ClsVariablesSesion.Instancia.Empresa.id)
        End Get
        Set(value As List(Of banco_sucursal_cuenta))
            _lst_CuentasBancarias = value
        End Set
    End Property

    Private _lstBancoSucursalCuentaActivas As List(Of banco_sucursal_cuenta)
    Public Property lstBancoSucursalCuentaActivas As List(Of banco_sucursal_cuenta)
        Get
            Return Cargar(_lstBancoSucursalCuentaActivas, Function(x) x.baja.Year <= 1900 AndAlso x.empresa_id = ClsVariablesSesion.Instancia.Empresa.id)
        End Get
        Set(value As List(Of banco_sucursal_cuenta))
            _lstBancoSucursalCuentaActivas = value
        End Set
    End Property

    Public ReadOnly Property lst_TipoCuentaBancaria As New List(Of String) From {"CUENTA CORRIENTE", "CAJA DE AHORRO", "CUENTA TARJETA"}

    Private _lstTarjetaPlastico As List(Of tarjeta_plastico)
    Public Property lstTarjetaPlastico As List(Of tarjeta_plastico)
        Get
            Return Cargar(_lstTarjetaPlastico)
        End Get
        Set(value As List(Of tarjeta_plastico))
            _lstTarjetaPlastico = value
        End Set
    End Property

    Private _lst_tarjeta As List(Of tarjeta)
    Public Property lst_tarjeta As List(Of tarjeta)
        Get
            Return Cargar(_lst_tarjeta)
        End Get
        Set(value As List(Of tarjeta))
            _lst_tarjeta = value
        End Set
    End Property

    Private _lst_tarjeta_comercio As List(Of tarjeta_comercio)
    Public Property lst_tarjeta_comercio As List(Of tarjeta_comercio)
        Get
            Return Cargar(_lst_tarjeta_comercio)
        End Get
        Set(value As List(Of tarjeta_comercio))
            _lst_tarjeta_comercio = value
        End Set
    End Property

    ''' <summary>The posnets of the session's branch.</summary>
    Private _lst_PosnetSucursal As List(Of posnet)
    Public Property lst_PosnetSucursal As List(Of posnet)
        Get
            Return Cargar(_lst_PosnetSucursal, Function(x) x.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id)
        End Get
        Set(value As List(Of posnet))
            _lst_PosnetSucursal = value
        End Set
    End Property

    ''' <summary>The posnets of the branches of the session's company.</summary>
    Private _lst_PosnetEmpresa As List(Of posnet)
    Public Property lst_PosnetEmpresa As List(Of posnet)
        Get
            If _lst_PosnetEmpresa Is Nothing Then
                Dim sucursales = sucursal.FillList(getConn).FindAll(Function(s) s.empresa_id = ClsVariablesSesion.Instancia.Empresa.id).Select(Function(s) s.id).ToList
                _lst_PosnetEmpresa = posnet.FillList(getConn).FindAll(Function(x) sucursales.Contains(x.sucursal_id))
            End If
            Return _lst_PosnetEmpresa
        End Get
        Set(value As List(Of posnet))
            _lst_PosnetEmpresa = value
        End Set
    End Property

    Private _lstConvenios As List(Of convenio)
    Public Property lstConvenios As List(Of convenio)
        Get
            Return Cargar(_lstConvenios)
        End Get
        Set(value As List(Of convenio))
            _lstConvenios = value
        End Set
    End Property
End Class
