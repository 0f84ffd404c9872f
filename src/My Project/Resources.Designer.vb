Namespace My.Resources
    ''' <summary>The program's images and texts, from Resources.resx.</summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("modTesoreria.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property add() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("add"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property borrar() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("borrar"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property buscar() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("buscar"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property buscar1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("buscar1"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cross() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cross"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property disk() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("disk"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property down() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("down"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gastos1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("gastos1"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gestionar() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("gestionar"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lock() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("lock"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lock_open() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("lock_open"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property modif() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("modif"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property notificaciones() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("notificaciones"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property predeterminado() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("predeterminado"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tilde_negra() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("tilde_negra"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tilde_verde() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("tilde_verde"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property up() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("up"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property vacio() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("vacio"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property info() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("info"), Global.System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property ATENCION() As String
            Get
                Return ResourceManager.GetString("ATENCION")
            End Get
        End Property

        Friend ReadOnly Property ERROR_CARGA() As String
            Get
                Return ResourceManager.GetString("ERROR_CARGA")
            End Get
        End Property

        Friend ReadOnly Property ERROR_GUARDAR() As String
            Get
                Return ResourceManager.GetString("ERROR_GUARDAR")
            End Get
        End Property

        Friend ReadOnly Property EXITO_ALTA() As String
            Get
                Return ResourceManager.GetString("EXITO_ALTA")
            End Get
        End Property

        Friend ReadOnly Property EXITO_BAJA() As String
            Get
                Return ResourceManager.GetString("EXITO_BAJA")
            End Get
        End Property

        Friend ReadOnly Property EXITO_GUARDAR() As String
            Get
                Return ResourceManager.GetString("EXITO_GUARDAR")
            End Get
        End Property

        Friend ReadOnly Property SIN_RESULTADOS() As String
            Get
                Return ResourceManager.GetString("SIN_RESULTADOS")
            End Get
        End Property
    End Module
End Namespace
