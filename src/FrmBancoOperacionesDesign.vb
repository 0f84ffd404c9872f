Partial Class FrmBancoOperaciones
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the operations object and both binding sources before InitializeComponent, so they
    ''' already exist when that call runs.
    ''' </summary>
    Public Sub New()
        Cls = New ClsBancoOperacion()
        bgsCheques = New System.Windows.Forms.BindingSource()
        bgsTransfARendir = New System.Windows.Forms.BindingSource()
        ' The balance permission is read once here, for the session user current at construction;
        ' later permission changes do not reach an open form.
        autVerSaldosBanco = modPermisos.ClsPermisos.EstaAutorizadoPara(modEntities.ClsVariablesSesion.Instancia.Usuario, "VER SALDOS BANCOS", False, "", "Creado dinamicamente, agregar descripcion")
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Same setup as the parameterless constructor; keep both in step when fields are added.
    ''' </summary>
    Public Sub New(clsVarSes As modEntities.ClsVariablesSesion)
        Cls = New ClsBancoOperacion()
        bgsCheques = New System.Windows.Forms.BindingSource()
        bgsTransfARendir = New System.Windows.Forms.BindingSource()
        ' Runs before the session instance is replaced below, so it checks the user of the
        ' given session rather than whichever user Instancia holds on entry.
        autVerSaldosBanco = modPermisos.ClsPermisos.EstaAutorizadoPara(clsVarSes.Usuario, "VER SALDOS BANCOS", False, "", "Creado dinamicamente, agregar descripcion")
        InitializeComponent()
        ' Replaces the shared session instance, so every later reader of Instancia sees clsVarSes,
        ' not just this form.
        modEntities.ClsVariablesSesion.Instancia = clsVarSes
    End Sub
End Class
