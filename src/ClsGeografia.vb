''' <summary>
''' Adds no members; everything comes from the inherited modEntities.ClsMain.
''' </summary>
Public Class ClsGeografia
    Inherits modEntities.ClsMain

End Class
