''' <summary>A reminder task for a user about an entidad.</summary>
Public Class tarea
    Inherits ClsEntidadBase(Of tarea)

    Public Property descripcion As String
    Public Property observaciones As String
    ''' <summary>
    ''' entidad_id ties the task to the entidad it is about, and tarea_categoria_id to its category,
    ''' whose id tarea_categoria.getTareaCategoriaId finds by name.
    ''' </summary>
    Public Property entidad_id As Integer
    Public Property estado As String
    Public Property fecha_hora As DateTime
    Public Property fecha_hora_tarea As DateTime
    Public Property prioridad As Integer
    Public Property tarea_categoria_id As Integer
    Public Property usuario_id_registro As Integer
    Public Property usuario_id_responsable As Integer
End Class
