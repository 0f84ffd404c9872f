''' <summary>A lot of a fiscal printer, from its opening to its Z closing.</summary>
Public Class fiscal_lote
    Inherits ClsEntidadBase(Of fiscal_lote)

    Public Property fiscal_id As Integer
    Public Property nro_lote As Integer
    Public Property fecha_apertura As Date
    Public Property fecha_cierre As Date
    Public Property usuario_id As Integer

    Private _Fiscal As fiscal
    Public Property Fiscal As fiscal
        Get
            Return Navegar(_Fiscal, fiscal_id)
        End Get
        Set(value As fiscal)
            _Fiscal = value
        End Set
    End Property

    Private _Usuario As usuario
    Public Property Usuario As usuario
        Get
            Return Navegar(_Usuario, usuario_id)
        End Get
        Set(value As usuario)
            _Usuario = value
        End Set
    End Property

    Private _lst_FiscalLoteLinea As List(Of fiscal_lote_linea)
    Public Property lst_FiscalLoteLinea As List(Of fiscal_lote_linea)
        Get
            Return Listar(_lst_FiscalLoteLinea, "fiscal_lote_id")
        End Get
        Set(value As List(Of fiscal_lote_linea))
            _lst_FiscalLoteLinea = value
        End Set
    End Property

    Public ReadOnly Property vCerrado As Boolean
        Get
            Return fecha_cierre > #1/1/1900#
        End Get
    End Property

    Public ReadOnly Property v_Fiscal As String
        Get
            Return Fiscal.nombre
        End Get
    End Property

    Public ReadOnly Property v_Total As Decimal
        Get
            Return lst_FiscalLoteLinea.Sum(Function(l) l.importe)
        End Get
    End Property

    Public ReadOnly Property vDocumentosFiscales As Integer
        Get
            Return lst_FiscalLoteLinea.Count
        End Get
    End Property

    Public ReadOnly Property v_Fecha_cierre As String
        Get
            Return If(vCerrado, fecha_cierre.ToString("g"), "")
        End Get
    End Property

    Public ReadOnly Property v_Usuario_AyN As String
        Get
            Return Usuario.ApeyNom
        End Get
    End Property

    ''' <summary>A new lot opens now, by the session user, unless they were given.</summary>
    Public Overrides Function Insert(conn As MySql.Data.MySqlClient.MySqlConnection, trn As MySql.Data.MySqlClient.MySqlTransaction) As Integer
        If fecha_apertura <= #1/1/1900# Then fecha_apertura = FechaHora
        If usuario_id = 0 AndAlso ClsVariablesSesion.Instancia IsNot Nothing Then usuario_id = ClsVariablesSesion.Instancia.Usuario.id
        Return MyBase.Insert(conn, trn)
    End Function

    ''' <summary>The next lot number of the printer (or of the point of sale's printers when fiscal_id is 0).</summary>
    Public Shared Function ReturnLastNro(pto_vta_id As Integer, fiscal_id As Integer) As Integer
        Dim ultimo = Escalar("SELECT MAX(l.nro_lote) FROM fiscal_lote l JOIN fiscal f ON f.id = l.fiscal_id " &
                             "WHERE (@p1 > 0 AND l.fiscal_id = @p1) OR (@p1 = 0 AND f.pto_vta_id = @p0)", Conexion(), pto_vta_id, fiscal_id)
        Return If(ultimo Is Nothing, 0, CInt(ultimo)) + 1
    End Function

    ''' <summary>
    ''' The lots opened between desde and hasta (whole days) plus the ones still open; with caja_id,
    ''' only those of the register's points of sale; soloAbiertos keeps the open ones only.
    ''' </summary>
    Public Shared Function FillListByParameters(desde As Date, hasta As Date, caja_id As Integer, soloAbiertos As Boolean) As List(Of fiscal_lote)
        Dim hastaFin = If(hasta.Date < Date.MaxValue.Date, hasta.Date.AddDays(1), Date.MaxValue)
        Dim sql = "SELECT l.* FROM fiscal_lote l JOIN fiscal f ON f.id = l.fiscal_id " &
                  "WHERE (l.fecha_cierre <= '1900-01-01' OR (@p3 = 0 AND l.fecha_apertura >= @p0 AND l.fecha_apertura < @p1)) " &
                  "AND (@p2 = 0 OR f.pto_vta_id IN (SELECT pto_vta_id FROM caja_pto_vta WHERE caja_id = @p2)) " &
                  "ORDER BY l.fecha_apertura DESC"
        Return Consulta(sql, Conexion(), desde.Date, hastaFin, caja_id, soloAbiertos)
    End Function
End Class
