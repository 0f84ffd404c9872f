''' <summary>A user allowed to operate a cash register.</summary>
Public Class usuario_caja
    Inherits ClsEntidadBase(Of usuario_caja)

    ''' <summary>
    ''' Each row pairs one user with one caja.
    ''' </summary>
    Public Property usuario_id As Integer
    Public Property caja_id As Integer

    Private _Usuario As usuario
    Public Property Usuario As usuario
        Get
            ' Navegar receives the backing field and usuario_id; Caja below resolves the same way
            ' from caja_id.
            Return Navegar(_Usuario, usuario_id)
        End Get
        Set(value As usuario)
            _Usuario = value
        End Set
    End Property

    Private _Caja As caja
    Public Property Caja As caja
        Get
            Return Navegar(_Caja, caja_id)
        End Get
        Set(value As caja)
            _Caja = value
        End Set
    End Property

    ''' <summary>
    ''' Returns every caja link the user has, whatever the caja, through the connection the caller
    ''' supplies.
    ''' </summary>
    Public Shared Function FillListByUsuario(usuario_id As Integer, conn As MySql.Data.MySqlClient.MySqlConnection) As List(Of usuario_caja)
        Return Consulta("SELECT * FROM usuario_caja WHERE usuario_id = @p0", conn, usuario_id)
    End Function
End Class
