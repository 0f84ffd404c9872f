Imports MySql.Data.MySqlClient

''' <summary>The renewal a loan was granted with: it cancels the balances of earlier loans.</summary>
Public Class ayuda_renovacion
    Inherits ClsEntidadBase(Of ayuda_renovacion)

    ''' <summary>
    ''' The loan granted with this renewal. ayuda_economica.Ayuda_renovacion finds its renewal
    ''' through this column, and FillListByAyudaIds filters on it.
    ''' </summary>
    Public Property ayuda_economica_id As Integer

    Private _lst_AyudaRenovacionLinea As List(Of ayuda_renovacion_linea)
    Public Property lst_AyudaRenovacionLinea As List(Of ayuda_renovacion_linea)
        Get
            ' The lines are matched to this renewal's id. ayuda_economica.v_Liquido subtracts the
            ' sum of their importe.
            Return Listar(_lst_AyudaRenovacionLinea, "ayuda_renovacion_id")
        End Get
        Set(value As List(Of ayuda_renovacion_linea))
            _lst_AyudaRenovacionLinea = value
        End Set
    End Property

    Public Shared Function FillListByAyudaIds(ids As List(Of Integer), conn As MySqlConnection) As List(Of ayuda_renovacion)
        ' Loads the renewals of many loans in one call.
        Return FillListByColumna("ayuda_economica_id", ids, conn)
    End Function
End Class
