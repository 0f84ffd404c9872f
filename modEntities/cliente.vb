Imports MySql.Data.MySqlClient

''' <summary>A client. Its id is that of its entidad (entidad_id is the same number).</summary>
Public Class cliente
    Inherits ClsEntidadBase(Of cliente)

    Public Property cupo As Decimal

    ''' <summary>The client's entidad id, which is its own id.</summary>
    Public Property entidad_id As Integer
        Get
            Return id
        End Get
        Set(value As Integer)
            id = value
        End Set
    End Property

    Private _Entidad As entidad
    Public Property Entidad As entidad
        Get
            Return Navegar(_Entidad, entidad_id)
        End Get
        Set(value As entidad)
            _Entidad = value
        End Set
    End Property

    Public Shared Widening Operator CType(c As cliente) As entidad
        Return c.Entidad
    End Operator

    Public ReadOnly Property ApeyNom As String
        Get
            Return Entidad.ApeyNom
        End Get
    End Property

    Public ReadOnly Property AyN As String
        Get
            Return Entidad.ApeyNom
        End Get
    End Property

    ''' <summary>The name with the client number, for titles.</summary>
    Public ReadOnly Property AyNCliente As String
        Get
            Return ApeyNom & " (" & id & ")"
        End Get
    End Property

    Private _lst_ClienteClienteCat As List(Of cliente_cliente_cat)
    Public Property lst_ClienteClienteCat As List(Of cliente_cliente_cat)
        Get
            Return Listar(_lst_ClienteClienteCat, "cliente_id")
        End Get
        Set(value As List(Of cliente_cliente_cat))
            _lst_ClienteClienteCat = value
        End Set
    End Property

    Private _vLstFormasPagoCategoria As List(Of forma_pago)
    ''' <summary>The payment methods that the client's categories carry (their adicional FORMAS_PAGO);
    ''' recargar reads them again from the database.</summary>
    Public ReadOnly Property vLstFormasPagoCategoria(Optional recargar As Boolean = False) As List(Of forma_pago)
        Get
            If _vLstFormasPagoCategoria Is Nothing OrElse recargar Then
                Dim ids As New List(Of Integer)
                For Each cc In lst_ClienteClienteCat
                    Dim fps = CType(cc.Cliente_cat.getAdicional("FORMAS_PAGO", GetType(List(Of Integer))), List(Of Integer))
                    If fps IsNot Nothing Then ids.AddRange(fps)
                Next
                _vLstFormasPagoCategoria = forma_pago.FillListByIds(ids.Distinct().ToList(), getConn)
            End If
            Return _vLstFormasPagoCategoria
        End Get
    End Property

    ''' <summary>"CLIENTE.OPERA CON": the methods the client works with (adicional OPERA CON);
    ''' a client with none listed accepts all.</summary>
    Public Function EsFormaPagoAceptada(fp As forma_pago) As Boolean
        Dim ids = CType(getAdicional("OPERA CON", GetType(List(Of Integer))), List(Of Integer))
        Return ids Is Nothing OrElse ids.Count = 0 OrElse ids.Contains(fp.id)
    End Function

    ''' <summary>The same "CLIENTE.OPERA CON" filter, under the name FrmPago uses.</summary>
    Public Function EsCubrimientoVisible(fp As forma_pago) As Boolean
        Return EsFormaPagoAceptada(fp)
    End Function

    ''' <summary>The client's current-account debt: debe - haber on the CTA CTE accounts; only the rows of one conciliado when given.</summary>
    Public Function Saldo(Optional conciliado As Boolean? = Nothing) As Decimal
        Return CDec(If(Escalar("SELECT COALESCE(SUM(debe - haber), 0) FROM libro_diario WHERE entidad_id = @p0 " &
                               "AND cuenta_id IN (SELECT cuenta_id FROM forma_pago WHERE tipo = 'CTA CTE') AND (@p1 IS NULL OR conciliado = @p1)", getConn, id, conciliado), 0D))
    End Function

    Public Shared Function FillListByClienteIds(ids As List(Of Integer), conn As MySqlConnection) As List(Of cliente)
        Return FillListByIds(ids, conn)
    End Function

    ''' <summary>The clients of those entidad ids; cargarEntidad also loads their entidades in one query.</summary>
    Public Shared Function FillListByEntidadIdsCliente(ids As List(Of Integer), conn As MySqlConnection, cargarEntidad As Boolean) As List(Of cliente)
        Dim lst = FillListByIds(ids.Distinct().ToList(), conn)
        If cargarEntidad Then
            Dim ents = entidad.FillListByIds(lst.Select(Function(c) c.id).ToList(), conn)
            For Each c In lst
                c.Entidad = ents.Find(Function(e) e.id = c.id)
            Next
        End If
        Return lst
    End Function
End Class
