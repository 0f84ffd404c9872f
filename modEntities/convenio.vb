''' <summary>An agreement with an entidad whose vouchers (vales) are accepted as payment.</summary>
Public Class convenio
    Inherits ClsEntidadBase(Of convenio)

    Public Property entidad_id As Integer
    Public Property nombre As String
    Public Property cuenta_id As Integer

    ''' <summary>Whether it may be combined with the payments already chosen; set by the caller, not stored.</summary>
    Public Property npCombinable As Boolean = True

    Public ReadOnly Property vNombreCombinacion As String
        Get
            Return nombre & If(npCombinable, "", " (no combinable)")
        End Get
    End Property
End Class
