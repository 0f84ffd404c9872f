''' <summary>The program's session: the company, branch and user it works for.</summary>
Public Class ClsVariablesSesion
    Inherits ClsMain

    Public Shared Property Instancia As ClsVariablesSesion

    Public Property Empresa As empresa
    Public Property Sucursal As sucursal
    Public Property Usuario As usuario

    ''' <summary>Opens the session of that user at that branch.</summary>
    Public Shared Function Iniciar(usuario_id As Integer, sucursal_id As Integer) As ClsVariablesSesion
        Dim conn = Conexion()
        Dim s As New ClsVariablesSesion
        s.Usuario = usuario.FillById(usuario_id, conn)
        s.Sucursal = sucursal.FillById(sucursal_id, conn)
        If s.Usuario Is Nothing OrElse s.Sucursal Is Nothing Then Throw New Exception("No existe el usuario o la sucursal de la sesión")
        s.Empresa = empresa.FillById(s.Sucursal.empresa_id, conn)
        Instancia = s
        Return s
    End Function

    Private _CajaOperacion As caja_operacion
    ''' <summary>The user's open operation in the branch, or an empty one; Nothing reloads it.</summary>
    Public Property CajaOperacion As caja_operacion
        Get
            If _CajaOperacion Is Nothing Then
                _CajaOperacion = caja_operacion.FillListByCajasAbiertas(getConn, Sucursal.id).LastOrDefault(Function(x) x.usuario_id = Usuario.id)
                If _CajaOperacion Is Nothing Then _CajaOperacion = New caja_operacion
            End If
            Return _CajaOperacion
        End Get
        Set(value As caja_operacion)
            _CajaOperacion = value
        End Set
    End Property

    Private _cfg As cfg_Configuracion
    Public ReadOnly Property cfg As cfg_Configuracion
        Get
            If _cfg Is Nothing Then _cfg = New cfg_Configuracion
            Return _cfg
        End Get
    End Property

    ''' <summary>
    ''' The caja or turno changed: the ERP's main window is not part of this module, so there is no
    ''' status bar here; the cached operation is dropped so that the next read shows the new state.
    ''' </summary>
    Public Sub ActualizarBarraDeEstado()
        CajaOperacion = Nothing
    End Sub
End Class
