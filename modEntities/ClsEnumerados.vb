''' <summary>Lists the forms read often, loaded on first read; set one to Nothing to reload it.</summary>
Public Class ClsEnumerados
    Inherits ClsMain

    ''' <summary>
    ''' Shared backing field for Instancia; it stays Nothing until the first read of Instancia.
    ''' </summary>
    Private Shared _instancia As ClsEnumerados
    Public Shared ReadOnly Property Instancia As ClsEnumerados
        Get
            ' The first read creates the object, and later reads return that same object, so every
            ' cached list below is loaded at most once for all code that goes through Instancia.
            If _instancia Is Nothing Then _instancia = New ClsEnumerados
            Return _instancia
        End Get
    End Property

    ''' <summary>
    ''' Shared lazy loader behind most list properties: the constraint lets it call the shared
    ''' FillList of ClsEntidadBase(Of E) for any entity type that derives from that base with its
    ''' own type as E and has a parameterless constructor.
    ''' </summary>
    Private Function Cargar(Of E As {ClsEntidadBase(Of E), New})(ByRef campo As List(Of E)) As List(Of E)
        ' Because campo is ByRef, the loaded list is written back into the caller's backing field,
        ' so the next read finds it non-Nothing and goes to the database again only after a setter
        ' stores Nothing.
        If campo Is Nothing Then campo = ClsEntidadBase(Of E).FillList(getConn)
        Return campo
    End Function

    ''' <summary>
    ''' Fixed option lists like this one are built once per instance by the initializer; ReadOnly
    ''' stops the reference from being replaced, but callers can still add or remove items in the
    ''' shared list.
    ''' </summary>
    Public ReadOnly Property lst_tipo_gasto_pertenece As New List(Of String) From {"GASTOS BANCARIOS", "GASTOS GENERALES"}

    Private _lst_Gasto_tipo As List(Of gasto_tipo)
    ''' <summary>
    ''' Typical cached list: reading it loads the whole table through Cargar on first use, and
    ''' assigning Nothing clears the cache so the next read reloads it; assigning a list makes reads
    ''' return that list unchanged.
    ''' </summary>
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
            ' Uses the session branch id at the time of the first read; if the session branch
            ' later changes, this list keeps the old branch's points of sale until it is set to
            ' Nothing.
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
    Private _lst_Proveedor As List(Of proveedor)
    Public Property lst_Proveedor As List(Of proveedor)
        Get
            Return Cargar(_lst_Proveedor)
        End Get
        Set(value As List(Of proveedor))
            _lst_Proveedor = value
        End Set
    End Property

    Private _lst_Sucursal As List(Of sucursal)
    Public Property lst_Sucursal As List(Of sucursal)
        Get
            Return Cargar(_lst_Sucursal)
        End Get
        Set(value As List(Of sucursal))
            _lst_Sucursal = value
        End Set
    End Property

    Private _lst_SucursalActivas As List(Of sucursal)
    Public Property lst_SucursalActivas As List(Of sucursal)
        Get
            ' Loaded through the type's own FillListActivas rather than Cargar, so what counts as
            ' active is decided there; get_lst_SucursalesSesionTodas filters this cached list.
            If _lst_SucursalActivas Is Nothing Then _lst_SucursalActivas = sucursal.FillListActivas(getConn)
            Return _lst_SucursalActivas
        End Get
        Set(value As List(Of sucursal))
            _lst_SucursalActivas = value
        End Set
    End Property

    Private _lstSucursalesEnMiGrupo As List(Of sucursal)
    ''' <summary>The branches of the session branch's group (itself alone when it has no group).</summary>
    Public Property lstSucursalesEnMiGrupo As List(Of sucursal)
        Get
            ' Copies the group's lstSucursal into a new List, so adding or removing items here
            ' does not change the group object's own list, though the sucursal objects themselves
            ' are shared.
            If _lstSucursalesEnMiGrupo Is Nothing Then _lstSucursalesEnMiGrupo = New List(Of sucursal)(ClsVariablesSesion.Instancia.Sucursal.Sucursal_Grupo.lstSucursal)
            Return _lstSucursalesEnMiGrupo
        End Get
        Set(value As List(Of sucursal))
            _lstSucursalesEnMiGrupo = value
        End Set
    End Property

    ''' <summary>
    ''' The active branches of the session's company (of every company with incluirOtrasEmpresas),
    ''' without the session branch when excluirActual, and headed by a "(Todas)" entry of id 0 when
    ''' agregarTodas. A new list on each call.
    ''' </summary>
    Public Function get_lst_SucursalesSesionTodas(excluirActual As Boolean, agregarTodas As Boolean, incluirOtrasEmpresas As Boolean) As List(Of sucursal)
        ' Reads the session once so the company and branch ids come from the same object for every
        ' item tested.
        Dim ses = ClsVariablesSesion.Instancia
        ' Worked example: session company 1 and branch 5, active branches 5 and 6 of company 1 and
        ' 7 of company 2; with excluirActual True and incluirOtrasEmpresas False only 6 passes,
        ' with incluirOtrasEmpresas True 6 and 7 pass. ToList makes a fresh list, so the Insert
        ' below never touches the cached lst_SucursalActivas.
        Dim lst = lst_SucursalActivas.Where(Function(s) (incluirOtrasEmpresas OrElse s.empresa_id = ses.Empresa.id) AndAlso
                                                        Not (excluirActual AndAlso s.id = ses.Sucursal.id)).ToList()
        ' The "(Todas)" entry keeps every other field at its default, so callers recognise it by
        ' its id rather than by name.
        If agregarTodas Then lst.Insert(0, New sucursal With {.nombre = "(Todas)"})
        Return lst
    End Function

    Private _Empresas As List(Of empresa)
    Public Property Empresas As List(Of empresa)
        Get
            Return Cargar(_Empresas)
        End Get
        Set(value As List(Of empresa))
            _Empresas = value
        End Set
    End Property

    Private _lst_UsuariosActivos As List(Of usuario)
    Public Property lst_UsuariosActivos As List(Of usuario)
        Get
            ' Loaded by usuario.FillListActivos; the selection of active users is done there, not
            ' here.
            If _lst_UsuariosActivos Is Nothing Then _lst_UsuariosActivos = usuario.FillListActivos(getConn)
            Return _lst_UsuariosActivos
        End Get
        Set(value As List(Of usuario))
            _lst_UsuariosActivos = value
        End Set
    End Property

    Private _lst_UsuariosSucursalActivos As List(Of usuario)
    ''' <summary>The active users allowed in the session branch.</summary>
    Public Property lst_UsuariosSucursalActivos As List(Of usuario)
        Get
            ' Like lstPtoVtaSucursal, the branch id is read once at the first load and the result
            ' is kept until set to Nothing.
            If _lst_UsuariosSucursalActivos Is Nothing Then _lst_UsuariosSucursalActivos = usuario.FillListActivosBySucursal(ClsVariablesSesion.Instancia.Sucursal.id, getConn)
            Return _lst_UsuariosSucursalActivos
        End Get
        Set(value As List(Of usuario))
            _lst_UsuariosSucursalActivos = value
        End Set
    End Property

    Private _lst_Usuario_Sucursal As List(Of usuario_sucursal)
    Public Property lst_Usuario_Sucursal As List(Of usuario_sucursal)
        Get
            Return Cargar(_lst_Usuario_Sucursal)
        End Get
        Set(value As List(Of usuario_sucursal))
            _lst_Usuario_Sucursal = value
        End Set
    End Property

    Private _lstServicio As List(Of servicio)
    Public Property lstServicio As List(Of servicio)
        Get
            Return Cargar(_lstServicio)
        End Get
        Set(value As List(Of servicio))
            _lstServicio = value
        End Set
    End Property

    Private _lst_ComunicacionCat As List(Of comunicacion_cat)
    Public Property lst_ComunicacionCat As List(Of comunicacion_cat)
        Get
            Return Cargar(_lst_ComunicacionCat)
        End Get
        Set(value As List(Of comunicacion_cat))
            _lst_ComunicacionCat = value
        End Set
    End Property

    Private _lst_ComunicacionEstado As List(Of comunicacion_estado)
    Public Property lst_ComunicacionEstado As List(Of comunicacion_estado)
        Get
            Return Cargar(_lst_ComunicacionEstado)
        End Get
        Set(value As List(Of comunicacion_estado))
            _lst_ComunicacionEstado = value
        End Set
    End Property

    ''' <summary>
    ''' Filtering overload of Cargar: the predicate runs once, on the freshly loaded full list, and
    ''' only the matching items are cached; later reads return the cached subset without evaluating
    ''' the predicate again.
    ''' </summary>
    Private Function Cargar(Of E As {ClsEntidadBase(Of E), New})(ByRef campo As List(Of E), filtro As Predicate(Of E)) As List(Of E)
        If campo Is Nothing Then campo = ClsEntidadBase(Of E).FillList(getConn).FindAll(filtro)
        Return campo
    End Function

    Private _lst_Banco As List(Of banco)
    Public Property lst_Banco As List(Of banco)
        Get
            ' Plain Cargar read: the full banco table is cached on first use and kept until a
            ' setter stores Nothing.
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
            ' Any baja in the year 1900 or earlier passes, so a date such as 1899-12-31 counts as
            ' well; the company id compared is the session's at the moment of the first load.
            Return Cargar(_lst_CuentasBancarias, Function(x) x.baja.Year <= 1900 AndAlso x.empresa_id = ClsVariablesSesion.Instancia.Empresa.id)
        End Get
        Set(value As List(Of banco_sucursal_cuenta))
            _lst_CuentasBancarias = value
        End Set
    End Property

    Private _lstBancoSucursalCuentaActivas As List(Of banco_sucursal_cuenta)
    Public Property lstBancoSucursalCuentaActivas As List(Of banco_sucursal_cuenta)
        Get
            ' Same filter as lst_CuentasBancarias but a separate cache, so clearing one of the two
            ' does not reload the other.
            Return Cargar(_lstBancoSucursalCuentaActivas, Function(x) x.baja.Year <= 1900 AndAlso x.empresa_id = ClsVariablesSesion.Instancia.Empresa.id)
        End Get
        Set(value As List(Of banco_sucursal_cuenta))
            _lstBancoSucursalCuentaActivas = value
        End Set
    End Property

    ''' <summary>
    ''' Fixed account-type names, built per instance like the other string lists.
    ''' </summary>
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
            ' The branch id in the predicate is captured at load time, so the cached posnets
            ' belong to the branch that was in session when this was first read.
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
                ' Reads the sucursal table directly instead of the cached lst_Sucursal, then keeps
                ' just the ids of the session company's branches; for example, branches 3 and 4 of
                ' company 1 and 9 of company 2 give {3, 4} when the session company is 1.
                Dim sucursales = sucursal.FillList(getConn).FindAll(Function(s) s.empresa_id = ClsVariablesSesion.Instancia.Empresa.id).Select(Function(s) s.id).ToList
                ' Keeps each posnet whose sucursal_id is in that id list; with {3, 4}, posnets of
                ' branches 3 and 4 are kept and one of branch 9 is dropped.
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
    Private _Formas_Pago As List(Of forma_pago)
    Public Property Formas_Pago As List(Of forma_pago)
        Get
            ' Plain Cargar read of every forma_pago row, cached until set to Nothing.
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

    ''' <summary>
    ''' Fixed receipt-type codes offered for recibos.
    ''' </summary>
    Public ReadOnly Property lst_Recibo_Tipo As New List(Of String) From {"X", "T"}
    ''' <summary>Who may see or change a parametro.</summary>
    Public Enum Acceso
        ''' <summary>
        ''' Each member has an explicit number, so inserting or reordering members cannot change the
        ''' value of an existing one.
        ''' </summary>
        SISTEMA = 0
        INTERNO = 1
        PUBLICO = 2
        Nivel_3 = 3
        usuarios = 4
        Ventas = 5
        Usuario = 6
        Administrador = 7
    End Enum

    Private _lstProcesoCat As List(Of proceso_cat)
    Public Property lstProcesoCat As List(Of proceso_cat)
        Get
            Return Cargar(_lstProcesoCat)
        End Get
        Set(value As List(Of proceso_cat))
            _lstProcesoCat = value
        End Set
    End Property

    Private _lstFormularioConfiguracion As List(Of formulario_configuracion)
    Public Property lstFormularioConfiguracion As List(Of formulario_configuracion)
        Get
            Return Cargar(_lstFormularioConfiguracion)
        End Get
        Set(value As List(Of formulario_configuracion))
            _lstFormularioConfiguracion = value
        End Set
    End Property

    Private _Formularios As List(Of formulario)
    Public Property Formularios As List(Of formulario)
        Get
            Return Cargar(_Formularios)
        End Get
        Set(value As List(Of formulario))
            _Formularios = value
        End Set
    End Property

    ''' <summary>Why a screen asks its host to reload.</summary>
    Public Enum MotivoRefresh
        ''' <summary>
        ''' Being the only member and unnumbered, COBRANZAS has value 0, which is also the default
        ''' of any MotivoRefresh variable that is never assigned.
        ''' </summary>
        COBRANZAS
    End Enum

    Private _lstAyudaEconomicaTipo As List(Of ayuda_economica_tipo)
    Public Property lstAyudaEconomicaTipo As List(Of ayuda_economica_tipo)
        Get
            Return Cargar(_lstAyudaEconomicaTipo)
        End Get
        Set(value As List(Of ayuda_economica_tipo))
            _lstAyudaEconomicaTipo = value
        End Set
    End Property

    Private _lstUnidadNegocio As List(Of unidad_negocio)
    Public Property lstUnidadNegocio As List(Of unidad_negocio)
        Get
            Return Cargar(_lstUnidadNegocio)
        End Get
        Set(value As List(Of unidad_negocio))
            _lstUnidadNegocio = value
        End Set
    End Property

    Private _lstCaracteristica As List(Of caracteristica)
    Public Property lstCaracteristica As List(Of caracteristica)
        Get
            Return Cargar(_lstCaracteristica)
        End Get
        Set(value As List(Of caracteristica))
            _lstCaracteristica = value
        End Set
    End Property

    Private _lstSalutacionPlantillaActiva As List(Of salutacion_plantilla)
    Public Property lstSalutacionPlantillaActiva As List(Of salutacion_plantilla)
        Get
            ' Loaded through salutacion_plantilla.FillListActivas, which decides which templates
            ' are active.
            If _lstSalutacionPlantillaActiva Is Nothing Then _lstSalutacionPlantillaActiva = salutacion_plantilla.FillListActivas(getConn)
            Return _lstSalutacionPlantillaActiva
        End Get
        Set(value As List(Of salutacion_plantilla))
            _lstSalutacionPlantillaActiva = value
        End Set
    End Property
    Private _lst_DepositoSucursal As List(Of deposito)
    ''' <summary>The deposits of the session's branch.</summary>
    Public Property lst_DepositoSucursal As List(Of deposito)
        Get
            ' Loads every deposito and keeps those of the session branch; the branch id is the one
            ' in session at the first read.
            If _lst_DepositoSucursal Is Nothing Then _lst_DepositoSucursal = deposito.FillList(getConn).FindAll(Function(d) d.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id)
            Return _lst_DepositoSucursal
        End Get
        Set(value As List(Of deposito))
            _lst_DepositoSucursal = value
        End Set
    End Property

    ''' <summary>The width of a column of this database (characters, or digits of a number); 0 when it does not exist.</summary>
    Public Function getPrecisionColumn(tabla As String, columna As String) As Integer
        ' COALESCE takes the character length for text columns and the numeric precision for
        ' numeric ones, so varchar(45) gives 45 and decimal(12,2) gives 12; a column with neither
        ' yields 0 from the SQL, and a missing column yields Nothing, which the If turns into 0.
        Return CInt(If(EsquemaColumna("COALESCE(CHARACTER_MAXIMUM_LENGTH, NUMERIC_PRECISION, 0)", tabla, columna), 0))
    End Function

    ''' <summary>The largest value an integer column holds.</summary>
    Public Function getMaxInteger(tabla As String, columna As String) As UInteger
        ' COLUMN_TYPE holds the full declaration such as "smallint(5) unsigned"; it is lowercased
        ' so the prefix and "unsigned" checks do not depend on case, and a missing column gives ""
        ' here.
        Dim tipo = CStr(If(EsquemaColumna("COLUMN_TYPE", tabla, columna), "")).ToLower()
        Dim sinSigno = tipo.Contains("unsigned")
        ' Worked example: "tinyint(3) unsigned" returns 255 and "tinyint(4)" returns 127; the next
        ' two checks do the same for smallint and mediumint.
        If tipo.StartsWith("tinyint") Then Return If(sinSigno, 255UI, 127UI)
        If tipo.StartsWith("smallint") Then Return If(sinSigno, 65535UI, 32767UI)
        If tipo.StartsWith("mediumint") Then Return If(sinSigno, 16777215UI, 8388607UI)
        ' Any type not matched above, including an empty string from a missing column, ends here:
        ' 4294967295 when unsigned, otherwise 2147483647 converted to UInteger.
        Return If(sinSigno, UInteger.MaxValue, CUInt(Integer.MaxValue))
    End Function

    Private Function EsquemaColumna(campo As String, tabla As String, columna As String) As Object
        ' The table and column names go in as parameters, while campo is pasted into the SQL text,
        ' so it receives just the fixed expressions passed by the two functions above; DATABASE()
        ' limits the lookup to the schema of the current connection.
        Using cmd As New MySql.Data.MySqlClient.MySqlCommand("SELECT " & campo & " FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = @p0 AND COLUMN_NAME = @p1", getConn, gettrn)
            cmd.Parameters.AddWithValue("@p0", tabla)
            cmd.Parameters.AddWithValue("@p1", columna)
            ' ExecuteScalar returns Nothing when no column matches, and DBNull when the selected
            ' value is NULL.
            Dim v = cmd.ExecuteScalar()
            ' Turning DBNull into Nothing lets both callers handle a missing column and a NULL
            ' value with the same If(value, default).
            Return If(v Is DBNull.Value, Nothing, v)
        End Using
    End Function

    Private _lstRetencion As List(Of retencion)
    Public Property lstRetencion As List(Of retencion)
        Get
            ' Plain Cargar read of the retencion table, cached until set to Nothing.
            Return Cargar(_lstRetencion)
        End Get
        Set(value As List(Of retencion))
            _lstRetencion = value
        End Set
    End Property

    Private _lstCaracteristicaActivas As List(Of caracteristica)
    Public Property lstCaracteristicaActivas As List(Of caracteristica)
        Get
            ' Shares the caracteristica table with lstCaracteristica but keeps its own cache
            ' holding only items whose activo is True, so clearing one list does not reload the
            ' other.
            Return Cargar(_lstCaracteristicaActivas, Function(x) x.activo)
        End Get
        Set(value As List(Of caracteristica))
            _lstCaracteristicaActivas = value
        End Set
    End Property
End Class
