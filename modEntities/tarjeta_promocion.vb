''' <summary>A promotion of a card plan, for a bank and/or merchant (0 = any), in force from desde to hasta.</summary>
Public Class tarjeta_promocion
    Inherits ClsEntidadBase(Of tarjeta_promocion)

    Public Property tarjeta_cobro_id As Integer
    Public Property banco_id As Integer
    Public Property tarjeta_comercio_id As Integer
    Public Property descripcion As String
    Public Property desde As Date
    Public Property hasta As Date
    Public Property activo As Boolean
    Public Property porcentaje_banco As Decimal
    Public Property porcentaje_comercio As Decimal
    Public Property porcentaje_tarjeta As Decimal
    Public Property tope_cliente As Decimal

    ''' <summary>Instalments without interest, kept in adicionales.</summary>
    Public Property vAdicSinInteres As Boolean
        Get
            Dim v = getAdicional("sin_interes")
            Return v IsNot Nothing AndAlso CBool(v)
        End Get
        Set(value As Boolean)
            setAdicional("sin_interes", value)
        End Set
    End Property
End Class
