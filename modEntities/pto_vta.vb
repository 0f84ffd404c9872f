Imports Newtonsoft.Json.Linq

''' <summary>A point of sale of a branch; its options live in adicionales.</summary>
Public Class pto_vta
    Inherits ClsEntidadBase(Of pto_vta)

    Public Property sucursal_id As Integer
    Public Property nro As Integer
    Public Property descripcion As String
    Public Property orden As Integer
    Public Property fiscal As Boolean
    Public Property baja As Date
    Public Property conciliado As Boolean
    Public Property pto_vta_grupo_id As Integer

    Private _Sucursal As sucursal
    Public Property Sucursal As sucursal
        Get
            Return Navegar(_Sucursal, sucursal_id)
        End Get
        Set(value As sucursal)
            _Sucursal = value
        End Set
    End Property

    Private _PtoVtaFiscal As fiscal
    ''' <summary>The fiscal printer of this point of sale (not down), or an empty one.</summary>
    Public Property PtoVtaFiscal As fiscal
        Get
            If _PtoVtaFiscal Is Nothing Then
                Dim lst As List(Of fiscal) = Nothing
                _PtoVtaFiscal = If(Listar(lst, "pto_vta_id").FirstOrDefault(Function(f) Not f.baja), New fiscal)
            End If
            Return _PtoVtaFiscal
        End Get
        Set(value As fiscal)
            _PtoVtaFiscal = value
        End Set
    End Property

    Public ReadOnly Property vEsFiscal As Boolean
        Get
            Return fiscal
        End Get
    End Property

    ''' <summary>True when down; 1/1/1900 and the default mean not down.</summary>
    Public ReadOnly Property v_Baja As Boolean
        Get
            Return baja > #1/1/1900#
        End Get
    End Property

    ''' <summary>The number as the 4-digit code of the vouchers.</summary>
    Public ReadOnly Property vNro As String
        Get
            Return nro.ToString("0000")
        End Get
    End Property

    Public ReadOnly Property vDescripcionNro As String
        Get
            Return vNro & " - " & descripcion
        End Get
    End Property

    Public ReadOnly Property v_sucursal As String
        Get
            Return Sucursal.nombre
        End Get
    End Property

    Public ReadOnly Property v_Marca As String
        Get
            Return PtoVtaFiscal.marca
        End Get
    End Property

    ''' <summary>The colour flag of receipts: conciliated points of sale.</summary>
    Public ReadOnly Property mIdColor As Boolean
        Get
            Return conciliado
        End Get
    End Property

    Public ReadOnly Property vComprobanteReciboAdic As String
        Get
            Return CStr(If(getAdicional("COMPROBANTE_RECIBO"), ""))
        End Get
    End Property

    Public ReadOnly Property vEnviaMailAdic As Boolean
        Get
            Return CStr(If(getAdicional("ENVIA_MAIL"), "0")) = "1"
        End Get
    End Property

    ''' <summary>True when its invoices are authorised through the electronic invoicing web service.</summary>
    Public ReadOnly Property v_FEWebService As Boolean
        Get
            Return CStr(If(getAdicional("FE_WEBSERVICE"), "0")) = "1"
        End Get
    End Property

    ''' <summary>True when the adicional key holds valor, or is a list that contains it.</summary>
    Public Function hasAdicional(clave As String, valor As String) As Boolean
        Dim v = getAdicional(clave)
        If v Is Nothing Then Return False
        If TypeOf v Is JArray Then Return CType(v, JArray).Any(Function(x) String.Equals(CStr(x), valor, StringComparison.OrdinalIgnoreCase))
        Return String.Equals(CStr(v), valor, StringComparison.OrdinalIgnoreCase)
    End Function

    Public Shared Function FillListBySucursal(sucursal_id As Integer, conn As MySql.Data.MySqlClient.MySqlConnection) As List(Of pto_vta)
        Return Consulta("SELECT * FROM pto_vta WHERE sucursal_id = @p0 ORDER BY orden, nro", conn, sucursal_id)
    End Function
End Class
