''' <summary>A purchase or sale of foreign currency to or from an entity.</summary>
Public Class operacion_moneda
    Inherits ClsEntidadBase(Of operacion_moneda)

    ''' <summary>"COMPRA" or "VENTA".</summary>
    Public Property tipo As String
    ''' <summary>
    ''' Kept as text, not a number.
    ''' </summary>
    Public Property nro_operacion As String
    Public Property fecha As Date
    Public Property moneda_id As Integer
    Public Property importe As Decimal
    ''' <summary>IVA and suntuario rates, in percent.</summary>
    Public Property iva As Decimal
    Public Property suntuario As Decimal
    ''' <summary>
    ''' A stored flag, unlike libro_iva_linea.conciliado, which is worked out from its ids.
    ''' </summary>
    Public Property conciliado As Boolean
    Public Property entidad_id As Integer
    Public Property sucursal_id As Integer
    Public Property usuario_id As Integer
    ''' <summary>
    ''' proceso_id is the process that made the operation; a proceso_anulado_id above 0 marks it
    ''' annulled, which vAnulada reads.
    ''' </summary>
    Public Property proceso_id As Integer
    Public Property proceso_anulado_id As Integer

    Private _Proceso As proceso
    Public Property Proceso As proceso
        Get
            ' Each navigation property pairs a private cache with Navegar on its id; the setter
            ' only replaces the cache and leaves the id as it was, so the two can disagree until
            ' the id is changed too.
            Return Navegar(_Proceso, proceso_id)
        End Get
        Set(value As proceso)
            _Proceso = value
        End Set
    End Property

    Private _ProcesoAnulado As proceso
    Public Property ProcesoAnulado As proceso
        Get
            Return Navegar(_ProcesoAnulado, proceso_anulado_id)
        End Get
        Set(value As proceso)
            _ProcesoAnulado = value
        End Set
    End Property

    Private _Moneda As moneda
    Public Property Moneda As moneda
        Get
            Return Navegar(_Moneda, moneda_id)
        End Get
        Set(value As moneda)
            _Moneda = value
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

    Private _Entidad As entidad
    Public Property Entidad As entidad
        Get
            Return Navegar(_Entidad, entidad_id)
        End Get
        Set(value As entidad)
            _Entidad = value
        End Set
    End Property

    Private _Usuario As usuario
    Public Property Usuario As usuario
        Get
            Return Navegar(_Usuario, usuario_id)
        End Get
        Set(value As usuario)
            _Usuario = value
        End Set
    End Property

    Private _lstOperacionMonedaLinea As List(Of operacion_moneda_linea)
    Public Property lstOperacionMonedaLinea As List(Of operacion_moneda_linea)
        Get
            ' The lines are those whose operacion_moneda_id is this operation's id.
            Return Listar(_lstOperacionMonedaLinea, "operacion_moneda_id")
        End Get
        Set(value As List(Of operacion_moneda_linea))
            _lstOperacionMonedaLinea = value
        End Set
    End Property

    Public ReadOnly Property vAyN As String
        Get
            ' Reads the entidad's ApeyNom, while vUsuarioAyN reads the user's AyN.
            Return Entidad.ApeyNom
        End Get
    End Property

    Public ReadOnly Property vAnulada As Boolean
        Get
            ' 0 means the operation is in force; any positive process id means it was annulled.
            Return proceso_anulado_id > 0
        End Get
    End Property

    Public ReadOnly Property vSucursal As String
        Get
            ' Display name read through the Sucursal navigation.
            Return Sucursal.nombre
        End Get
    End Property

    Public ReadOnly Property vMoneda As String
        Get
            ' Display name read through the Moneda navigation; the rate is not involved.
            Return Moneda.nombre
        End Get
    End Property

    Public ReadOnly Property vUsuarioAyN As String
        Get
            Return Usuario.AyN
        End Get
    End Property
End Class
