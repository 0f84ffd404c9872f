''' <summary>A form of the ERP, by its class name; roles restrict its sections (rol_restriccion).</summary>
Public Class formulario
    Inherits ClsEntidadBase(Of formulario)

    Public Property nombre_form As String
End Class
