''' <summary>A tax (CREDITO or DEBITO) of a group (IVA, SUNTUARIO...) with its rate and account.</summary>
Public Class impuesto
    Inherits ClsEntidadBase(Of impuesto)

    Public Property nombre As String
    Public Property tipo As String
    Public Property grupo As String
    Public Property base_calculo As String
    Public Property valor As Decimal
    Public Property orden As Integer
    Public Property cuenta_id As Integer

    Private _Cuenta As cuenta
    Public Property Cuenta As cuenta
        Get
            Return Navegar(_Cuenta, cuenta_id)
        End Get
        Set(value As cuenta)
            _Cuenta = value
        End Set
    End Property

    Public ReadOnly Property v_cuenta As String
        Get
            Return Cuenta.descripcion
        End Get
    End Property

    Public ReadOnly Property v_nombre As String
        Get
            Return nombre
        End Get
    End Property

    ''' <summary>The account of the tax of that group, type and rate, or 0.</summary>
    Public Shared Function getCuentaId(grupo As String, tipo As Object, valor As Decimal) As Integer
        Dim v = Escalar("SELECT cuenta_id FROM impuesto WHERE grupo = @p0 AND tipo = @p1 AND valor = @p2 ORDER BY orden, id LIMIT 1", Conexion(), grupo, CStr(tipo), valor)
        Return If(v Is Nothing, 0, CInt(v))
    End Function
End Class
