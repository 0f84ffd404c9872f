''' <summary>A mail template: subject and body sent with a category's vouchers.</summary>
Public Class salutacion_plantilla
    Inherits ClsEntidadBase(Of salutacion_plantilla)

    ''' <summary>
    ''' salutacion_categoria_id ties the template to its category, which Salutacion_categoria loads
    ''' on demand; the category's TIPO adicional tells what the template's subject and body are sent
    ''' with.
    ''' </summary>
    Public Property nombre As String
    Public Property salutacion_categoria_id As Integer
    Public Property asunto As String
    Public Property cuerpo As String
    Public Property baja As Date

    Private _Salutacion_categoria As salutacion_categoria
    Public Property Salutacion_categoria As salutacion_categoria
        Get
            ' The setter only replaces the cached category and leaves salutacion_categoria_id
            ' unchanged.
            Return Navegar(_Salutacion_categoria, salutacion_categoria_id)
        End Get
        Set(value As salutacion_categoria)
            _Salutacion_categoria = value
        End Set
    End Property

    ''' <summary>The templates not given low.</summary>
    Public Shared Function FillListActivas(conn As MySql.Data.MySqlClient.MySqlConnection) As List(Of salutacion_plantilla)
        ' A template counts as active while baja is on or before 1900-01-01, so one whose low date
        ' was never set (Date's default falls in year 1) stays in the list.
        Return Consulta("SELECT * FROM salutacion_plantilla WHERE baja <= '1900-01-01'", conn)
    End Function
End Class
