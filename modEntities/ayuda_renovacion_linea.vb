Imports MySql.Data.MySqlClient

''' <summary>An earlier loan whose balance a renewal cancels.</summary>
Public Class ayuda_renovacion_linea
    Inherits ClsEntidadBase(Of ayuda_renovacion_linea)

    Public Property ayuda_renovacion_id As Integer
    ''' <summary>The new loan (the one granted with the renewal).</summary>
    Public Property ayuda_economica_id As Integer
    Public Property importe As Decimal

    Public Shared Function FillListByAyudaIds(ids As List(Of Integer), conn As MySqlConnection) As List(Of ayuda_renovacion_linea)
        Return FillListByColumna("ayuda_economica_id", ids, conn)
    End Function
End Class
