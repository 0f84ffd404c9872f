Public Class impuesto
    Inherits ClsEntidadBase(Of impuesto)
    ' needed by banco
    Public Property cuenta_id As Integer

    Public ReadOnly Property v_nombre As String
        Get
            Return ""
        End Get
    End Property
End Class
