''' <summary>
''' Declares a public class GridFinder that defines no members of its own.
''' </summary>
Public Class GridFinder
End Class
