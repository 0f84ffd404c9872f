''' <summary>A withholding definition: percentages and minimums for inscriptos and no inscriptos.</summary>
Public Class retencion
    Inherits ClsEntidadBase(Of retencion)

    Public Property nombre As String
    Public Property tipo As String
    Public Property tributo As String
    Public Property porc_inscripto As Decimal
    Public Property porc_noinscripto As Decimal
    Public Property monto_noretencion As Decimal
    Public Property minimo_inscripto As Decimal
    Public Property minimo_noinscripto As Decimal
    Public Property empresa_id As Integer
    Public Property cuenta_id As Integer

    Private _Cuenta As cuenta
    ''' <summary>Setting it also sets cuenta_id (Nothing clears it).</summary>
    Public Property Cuenta As cuenta
        Get
            Return Navegar(_Cuenta, cuenta_id)
        End Get
        Set(value As cuenta)
            _Cuenta = value
            cuenta_id = If(value Is Nothing, 0, value.id)
        End Set
    End Property

    ''' <summary>The id of the impuesto it goes with, kept in adicionales.</summary>
    Public Property vidImpuestoAdic As Integer
        Get
            Dim v = getAdicional("IMPUESTO_ID")
            Return If(v Is Nothing, 0, CInt(v))
        End Get
        Set(value As Integer)
            setAdicional("IMPUESTO_ID", value)
        End Set
    End Property
End Class
