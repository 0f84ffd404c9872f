Imports MySql.Data.MySqlClient

''' <summary>A third-party debt a loan cancels out of its capital.</summary>
Public Class ayuda_cancela_ter
    Inherits ClsEntidadBase(Of ayuda_cancela_ter)

    Public Property ayuda_economica_id As Integer
    Public Property importe As Decimal

    Public Shared Function FillListByAyudaIds(ids As List(Of Integer), conn As MySqlConnection) As List(Of ayuda_cancela_ter)
        Return FillListByColumna("ayuda_economica_id", ids, conn)
    End Function
End Class
