''' <summary>
''' Declares an entity with no members of its own; everything comes from ClsEntidadBase.
''' </summary>
Public Class contrato
    Inherits ClsEntidadBase(Of contrato)
End Class
