Imports MySql.Data.MySqlClient

''' <summary>The purchase VAT book of a company for a period.</summary>
Public Class libro_iva
    Inherits ClsEntidadBase(Of libro_iva)

    Public Property empresa_id As Integer
    Public Property periodo As Date
    Public Property cierre As DateTime

    Private _lst_LibroIvaLinea As List(Of libro_iva_linea)
    Public Property lst_LibroIvaLinea As List(Of libro_iva_linea)
        Get
            Return Listar(_lst_LibroIvaLinea, "libro_iva_id")
        End Get
        Set(value As List(Of libro_iva_linea))
            _lst_LibroIvaLinea = value
        End Set
    End Property

    ''' <summary>Loads the session company's book of the month of periodo, or starts a new one for it.</summary>
    Public Sub FillByPeriodo(conn As MySqlConnection, periodo As Date)
        Dim mes = New Date(periodo.Year, periodo.Month, 1)
        empresa_id = If(ClsVariablesSesion.Instancia?.Empresa?.id, 0)
        Dim fila = Consulta("SELECT * FROM libro_iva WHERE empresa_id = @p0 AND periodo = @p1", conn, empresa_id, mes).FirstOrDefault()
        If fila IsNot Nothing Then
            Fill(fila.id, conn)
        Else
            id = 0
            Me.periodo = mes
            cierre = #1/1/1900#
        End If
        _lst_LibroIvaLinea = Nothing
    End Sub
End Class
