Imports Newtonsoft.Json.Linq

''' <summary>A payment method: its type, currency, ledger account and where and how it applies.</summary>
Public Class forma_pago
    Inherits ClsEntidadBase(Of forma_pago)

    Public Property nombre As String
    ''' <summary>EFECTIVO, CHEQUE TERCERO, TARJETA, CTA CTE, TRANSFERENCIA, ANTICIPO, VALE, RETENCION...</summary>
    Public Property tipo As String
    Public Property orden As Integer
    ''' <summary>Text holding CLIENTE and/or PROVEEDOR.</summary>
    Public Property aplicable As String
    ''' <summary>SI, NO or AMBOS.</summary>
    Public Property operacion_conciliada As String
    Public Property moneda_id As Integer
    Public Property cuenta_id As Integer

    ''' <summary>Set by the screens that test combinations; not stored.</summary>
    Public Property npCombinable As Boolean = True

    ''' <summary>The JSON text adicionales, read as an object (hasKey, vToPropAcceso) that is True when not empty.</summary>
    Public Shadows Property adicionales As forma_pago_adicionales
        Get
            Return New forma_pago_adicionales(MyBase.adicionales)
        End Get
        Set(value As forma_pago_adicionales)
            MyBase.adicionales = If(value Is Nothing, Nothing, value.Texto)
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

    Private _Cuenta As cuenta
    Public Property Cuenta As cuenta
        Get
            Return Navegar(_Cuenta, cuenta_id)
        End Get
        Set(value As cuenta)
            _Cuenta = value
        End Set
    End Property

    Private _lst_forma_pago_sucursal As List(Of forma_pago_sucursal)
    Public Property lst_forma_pago_sucursal As List(Of forma_pago_sucursal)
        Get
            If _lst_forma_pago_sucursal Is Nothing Then
                _lst_forma_pago_sucursal = ClsEnumerados.Instancia.lstFormasPagoSucursal.FindAll(Function(x) x.forma_pago_id = id AndAlso id <> 0)
            End If
            Return _lst_forma_pago_sucursal
        End Get
        Set(value As List(Of forma_pago_sucursal))
            _lst_forma_pago_sucursal = value
        End Set
    End Property

    Public ReadOnly Property cuentaNombre As String
        Get
            Return Cuenta.descripcion
        End Get
    End Property

    Public ReadOnly Property vNombreCombinacion As String
        Get
            Return nombre & If(npCombinable, "", " (NO COMBINABLE)")
        End Get
    End Property

    ''' <summary>The card type this method takes (adicional "tarjeta_tipo"); blank takes any card.</summary>
    Public ReadOnly Property vTarjetaTipo As String
        Get
            Return CStr(If(getAdicional("tarjeta_tipo"), ""))
        End Get
    End Property

    Public ReadOnly Property vAdicVuelto As Boolean
        Get
            Return EsVerdadero(getAdicional("vuelto"))
        End Get
    End Property

    Public ReadOnly Property vExcluirConsumidorFinal As Boolean
        Get
            Return EsVerdadero(getAdicional("excluir_consumidor_final"))
        End Get
    End Property

    Public ReadOnly Property vPagaEnDestinoAdic As Boolean
        Get
            Return EsVerdadero(getAdicional("paga_en_destino"))
        End Get
    End Property

    Private Shared Function EsVerdadero(valor As Object) As Boolean
        If valor Is Nothing Then Return False
        Dim s = valor.ToString().Trim().ToUpper()
        Return s = "1" OrElse s = "TRUE" OrElse s = "SI"
    End Function

    ''' <summary>True when adicional key holds value, or a list that contains it (case-insensitive).</summary>
    Public Function hasAdicional(key As String, value As String) As Boolean
        If String.IsNullOrEmpty(MyBase.adicionales) Then Return False
        Dim token = JObject.Parse(MyBase.adicionales)(key)
        If token Is Nothing OrElse value Is Nothing Then Return False
        If TypeOf token Is JArray Then
            Return token.Any(Function(t) String.Equals(t.ToString(), value, StringComparison.OrdinalIgnoreCase))
        End If
        Return token.ToString().Split(","c).Any(Function(t) String.Equals(t.Trim(), value, StringComparison.OrdinalIgnoreCase))
    End Function

    Private Shared ReadOnly Accesos As String()() = {
        New String() {"acceso_tarjeta", "Tarjeta"}, New String() {"acceso_posnet", "Posnet"},
        New String() {"acceso_tarjeta_banco", "Banco"}, New String() {"acceso_plan", "Plan"},
        New String() {"acceso_lote", "Lote"}, New String() {"acceso_nuevo_lote", "Nuevo Lote"},
        New String() {"acceso_cupon", "Cupón"}}

    ''' <summary>The keyboard shortcuts of this method's fields, e.g. "F5: Tarjeta | F6: Posnet".</summary>
    Public Function getStrAccesos() As String
        Dim partes As New List(Of String)
        For Each a In Accesos
            Dim tecla = getAdicional(a(0))
            If tecla IsNot Nothing AndAlso tecla.ToString() <> "" Then partes.Add(tecla.ToString() & ": " & a(1))
        Next
        Return String.Join(" | ", partes)
    End Function

    ''' <summary>The keys that pick each method of the list, e.g. "F2: EFECTIVO | F3: TARJETA".</summary>
    Public Shared Function getStrAccesosRapidos(lista As Object) As String
        Dim partes As New List(Of String)
        If lista Is Nothing Then Return ""
        For Each fp As forma_pago In CType(lista, IEnumerable)
            Dim tecla = fp.getAdicional("acceso_fp_acceso")
            If tecla IsNot Nothing AndAlso tecla.ToString() <> "" Then partes.Add(tecla.ToString() & ": " & fp.nombre)
        Next
        Return String.Join(" | ", partes)
    End Function
End Class

''' <summary>
''' forma_pago.adicionales read as an object: True when it holds anything, hasKey(key), and
''' vToPropAcceso with the shortcut key of the method.
''' </summary>
Public Class forma_pago_adicionales
    Public ReadOnly Property Texto As String

    Public Sub New(texto As String)
        Me.Texto = texto
    End Sub

    Private ReadOnly Property Json As JObject
        Get
            If String.IsNullOrWhiteSpace(Texto) Then Return New JObject()
            Return JObject.Parse(Texto)
        End Get
    End Property

    Public Function hasKey(key As String) As Boolean
        Return Json(key) IsNot Nothing
    End Function

    Public ReadOnly Property vToPropAcceso As forma_pago_acceso
        Get
            Return New forma_pago_acceso With {.acceso_fp_acceso = CStr(If(Json("acceso_fp_acceso"), ""))}
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return Texto
    End Function

    ' True when it holds anything; with And and a Boolean conversion, "fp.adicionales AndAlso ..." works.
    Public Shared Operator IsTrue(a As forma_pago_adicionales) As Boolean
        Return a IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(a.Texto)
    End Operator

    Public Shared Operator IsFalse(a As forma_pago_adicionales) As Boolean
        Return a Is Nothing OrElse String.IsNullOrWhiteSpace(a.Texto)
    End Operator

    Public Shared Operator And(a As forma_pago_adicionales, b As forma_pago_adicionales) As forma_pago_adicionales
        Return If(CBool(a) AndAlso CBool(b), a, New forma_pago_adicionales(""))
    End Operator

    Public Shared Widening Operator CType(b As Boolean) As forma_pago_adicionales
        Return New forma_pago_adicionales(If(b, "{}", ""))
    End Operator

    Public Shared Widening Operator CType(a As forma_pago_adicionales) As Boolean
        Return a IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(a.Texto)
    End Operator

    Public Shared Widening Operator CType(a As forma_pago_adicionales) As String
        Return If(a Is Nothing, Nothing, a.Texto)
    End Operator

    Public Shared Widening Operator CType(texto As String) As forma_pago_adicionales
        Return New forma_pago_adicionales(texto)
    End Operator
End Class

''' <summary>The shortcut of a payment method, as forma_pago.adicionales.vToPropAcceso gives it.</summary>
Public Class forma_pago_acceso
    Public Property acceso_fp_acceso As String
End Class
