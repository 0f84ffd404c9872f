''' <summary>A category of mail templates; adicional TIPO says what they send (RECIBO...).</summary>
Public Class salutacion_categoria
    Inherits ClsEntidadBase(Of salutacion_categoria)

    Public Property nombre As String

    Public ReadOnly Property vTipoAdic As String
        Get
            Return If(CStr(getAdicional("TIPO")), "")
        End Get
    End Property
End Class
