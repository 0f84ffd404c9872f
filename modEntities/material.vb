Imports Newtonsoft.Json.Linq

''' <summary>A material with its currency, margin rows and the options it applies to.</summary>
Public Class material
    Inherits ClsEntidadBase(Of material)

    Public Property material As String
    Public Property tipo As String
    Public Property moneda_id As Integer
    Public Property Codifica As Boolean

    ''' <summary>The adicional that holds the options (String array) the material applies to.</summary>
    Public Shared ReadOnly Property vNombreAdicAplicable As String
        Get
            ' The key under which the adicionales hold the list that Aplicables reads.
            Return "APLICABLE"
        End Get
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

    Public ReadOnly Property v_moneda As String
        Get
            ' v_moneda and v_cotizacion read through Moneda; v_cotizacion is the moneda's rate in
            ' force, which is the followed currency's rate when moneda_depende_id is set.
            Return Moneda.nombre
        End Get
    End Property

    Public ReadOnly Property v_cotizacion As Decimal
        Get
            Return Moneda.v_cotizacion
        End Get
    End Property

    Private Function Aplicables() As List(Of String)
        ' A missing adicional, or one that is not a JSON array, gives an empty list; each element
        ' is turned into text with CStr.
        Dim valor = TryCast(getAdicional(vNombreAdicAplicable), JArray)
        If valor Is Nothing Then Return New List(Of String)
        Return valor.Select(Function(v) CStr(v)).ToList()
    End Function

    Public ReadOnly Property vAplicables As String
        Get
            ' For the array ["A","B"] this gives "A, B"; no options give "".
            Return String.Join(", ", Aplicables())
        End Get
    End Property

    Public Function vAplicaA(opcion As String) As Boolean
        ' Both sides are trimmed and case is ignored, so " corte " matches "CORTE"; each call
        ' reads the adicional again.
        Return Aplicables().Exists(Function(a) String.Equals(a.Trim(), opcion.Trim(), StringComparison.OrdinalIgnoreCase))
    End Function

    Private _lst_MaterialUtilidad As List(Of material_utilidad)
    Public Property lst_MaterialUtilidad As List(Of material_utilidad)
        Get
            ' The margin rows are those whose material_id is this material's id.
            Return Listar(_lst_MaterialUtilidad, "material_id")
        End Get
        Set(value As List(Of material_utilidad))
            _lst_MaterialUtilidad = value
        End Set
    End Property
End Class
