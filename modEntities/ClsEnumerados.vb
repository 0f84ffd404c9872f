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

    ''' <summary>Who may see or change a parametro.</summary>
    Public Enum Acceso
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
End Class
