''' <summary>A commission scheme: a percentage of the amount, or a fixed importe.</summary>
Public Class comision
    Inherits ClsEntidadBase(Of comision)

    Public Property nombre As String
    Public Property tipo As String
    ''' <summary>"PORCENTAJE" or "IMPORTE".</summary>
    Public Property tipo_valor As String
    Public Property valor As Decimal

    Public Function vTotalComision(importe As Decimal) As Decimal
        If tipo_valor = "PORCENTAJE" Then Return Math.Round(importe * valor / 100D, 2)
        Return valor
    End Function

    Public ReadOnly Property vStrNombreTipoValor As String
        Get
            Return nombre & " " & If(tipo_valor = "PORCENTAJE", valor.ToString("0.##") & "%", valor.ToString("C2"))
        End Get
    End Property
End Class
