''' <summary>An overdraft agreement of a bank account, in force from desde to hasta.</summary>
Public Class banco_cuenta_acuerdo
    Inherits ClsEntidadBase(Of banco_cuenta_acuerdo)

    Public Property banco_sucursal_cuenta_id As Integer
    Public Property tope As Decimal
    Public Property interes As Decimal
    Public Property tope_excedente As Decimal
    Public Property interes_excedente As Decimal
    Public Property desde As Date
    Public Property hasta As Date

    ''' <summary>True when today lies between desde and hasta.</summary>
    Public ReadOnly Property vVigente As Boolean
        Get
            Return FechaHoy >= desde.Date AndAlso FechaHoy <= hasta.Date
        End Get
    End Property
End Class
