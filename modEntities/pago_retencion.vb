''' <summary>The withholding suffered that pays part of a receipt.</summary>
Public Class pago_retencion
    Inherits ClsEntidadBase(Of pago_retencion)

    Public Property pago_id As Integer
    Public Property retencion_id As Integer
    Public Property nro_retencion As String
    Public Property fecha As Date

    Private _Retencion As retencion
    ''' <summary>
    ''' Resolved through Navegar from retencion_id; the setter stores the object without touching
    ''' retencion_id, so assign both to keep them in step.
    ''' </summary>
    Public Property Retencion As retencion
        Get
            Return Navegar(_Retencion, retencion_id)
        End Get
        Set(value As retencion)
            _Retencion = value
        End Set
    End Property
End Class
