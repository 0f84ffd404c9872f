''' <summary>The bank account (or customer account payment) a supplier payment went through.</summary>
Public Class pago_prov_cuenta
    Inherits ClsEntidadBase(Of pago_prov_cuenta)

    Public Property pago_prov_id As Integer
    Public Property entidad_cuenta_id As Integer
    Public Property banco_sucursal_cuenta_id As Integer
    Public Property pago_cuenta_id As Integer
    ''' <summary>
    ''' Shadows hides any base member named fechahora, so code that holds this object through a
    ''' ClsEntidadBase reference still reaches the base member, not this one.
    ''' </summary>
    Public Shadows Property fechahora As DateTime
    Public Property usuario_id As Integer
    Public Property nro_referencia As String

    Private _Banco_sucursal_cuenta As banco_sucursal_cuenta
    ''' <summary>
    ''' Assigning this only replaces the held object; banco_sucursal_cuenta_id stays as it was, so
    ''' set both when relinking.
    ''' </summary>
    Public Property Banco_sucursal_cuenta As banco_sucursal_cuenta
        Get
            Return Navegar(_Banco_sucursal_cuenta, banco_sucursal_cuenta_id)
        End Get
        Set(value As banco_sucursal_cuenta)
            _Banco_sucursal_cuenta = value
        End Set
    End Property
End Class
