Imports MySql.Data.MySqlClient

''' <summary>A journal line entered in a VAT book.</summary>
Public Class libro_iva_linea
    Inherits ClsEntidadBase(Of libro_iva_linea)

    Public Property libro_diario_id As Integer
    Public Property libro_iva_id As Integer
    Public Shadows Property fechahora As DateTime
    Public Property usuario_id As Integer

    Private _Libro_diario As libro_diario
    Public Property Libro_diario As libro_diario
        Get
            Return Navegar(_Libro_diario, libro_diario_id)
        End Get
        Set(value As libro_diario)
            _Libro_diario = value
        End Set
    End Property

    ''' <summary>The book lines whose journal line is dated (vencimiento) from desde to hasta.</summary>
    Public Shared Function FillListByFilterDiario(conn As MySqlConnection, desde As Date, hasta As Date) As List(Of libro_iva_linea)
        Return Consulta("SELECT lil.* FROM libro_iva_linea lil JOIN libro_diario ld ON ld.id = lil.libro_diario_id" &
                        " WHERE ld.vencimiento >= @p0 AND ld.vencimiento <= @p1", conn, desde, hasta)
    End Function

    ''' <summary>A journal line is reconciled in the VAT book once it has its book line.</summary>
    Public ReadOnly Property conciliado As Boolean
        Get
            Return id > 0 AndAlso libro_iva_id > 0
        End Get
    End Property
End Class
