''' <summary>A communication with an entidad; its lines are the contacts.</summary>
Public Class comunicacion
    Inherits ClsEntidadBase(Of comunicacion)

    ''' <summary>
    ''' Every comment in this file sits on a member, because the class line carries no number.
    ''' </summary>
    Public Property comunicacion_cat_id As Integer
    Public Property comunicacion_estado_id As Integer
    Public Property entidad_id As Integer
    Public Property fecha_hora As DateTime

    Private _lst_ComunicacionLinea As List(Of comunicacion_linea)
    ''' <summary>
    ''' The lines are read through Listar with comunicacion_id, the column of comunicacion_linea
    ''' that points back to this record. The setter lets a caller hand over lines that are already
    ''' loaded.
    ''' </summary>
    Public Property lst_ComunicacionLinea As List(Of comunicacion_linea)
        Get
            Return Listar(_lst_ComunicacionLinea, "comunicacion_id")
        End Get
        Set(value As List(Of comunicacion_linea))
            _lst_ComunicacionLinea = value
        End Set
    End Property
End Class
