Namespace My.Resources
    ''' <summary>The shared texts of the ERP's modules, from Resources.resx.</summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Public Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Public ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("modRecursos.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Public ReadOnly Property SIN_RESULTADOS() As String
            Get
                Return ResourceManager.GetString("SIN_RESULTADOS")
            End Get
        End Property
    End Module
End Namespace
