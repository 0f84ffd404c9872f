''' <summary>A material used by a workshop order.</summary>
Public Class orden_material
    Inherits ClsEntidadBase(Of orden_material)

    ''' <summary>
    ''' Key of the owning orden; orden.lst_OrdenMaterial gathers these rows by this column.
    ''' </summary>
    Public Property orden_id As Integer
    Public Property material_id As Integer
    Public Property cantidad As Decimal

    Private _Material As material
    Public Property Material As material
        Get
            Return Navegar(_Material, material_id)
        End Get
        Set(value As material)
            ' Only the cached object changes here; material_id keeps its value, so set both when
            ' relinking a line.
            _Material = value
        End Set
    End Property
End Class
