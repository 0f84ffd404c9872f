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
    ''' <summary>The session user's open caja operation in the session sucursal, or an empty one
    ''' (id 0); set it to Nothing to read it again.</summary>
    Public Property CajaOperacion As caja_operacion
        Get
            If _CajaOperacion Is Nothing Then
                Dim op_id = OperacionAbiertaId(Usuario.id, Sucursal.id)
                _CajaOperacion = If(op_id = 0, Nothing, caja_operacion.FillById(op_id, getConn))
                If _CajaOperacion Is Nothing Then _CajaOperacion = New caja_operacion
            End If
            Return _CajaOperacion
        End Get
        Set(value As caja_operacion)
            _CajaOperacion = value
        End Set
    End Property

    ''' <summary>The id of the latest open (not closed) caja operation of that user in that sucursal, or 0.</summary>
    Friend Shared Function OperacionAbiertaId(usuario_id As Integer, sucursal_id As Integer) As Integer
        Using cmd As New MySql.Data.MySqlClient.MySqlCommand(
                "SELECT co.id FROM caja_operacion co JOIN caja c ON c.id = co.caja_id " &
                "WHERE co.usuario_id = @u AND c.sucursal_id = @s AND co.cierre <= '1900-01-01' ORDER BY co.id DESC LIMIT 1",
                Conexion(), TransaccionAbierta())
            cmd.Parameters.AddWithValue("@u", usuario_id)
            cmd.Parameters.AddWithValue("@s", sucursal_id)
            Return CInt(If(cmd.ExecuteScalar(), 0))
        End Using
    End Function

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
