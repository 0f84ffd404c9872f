Imports MySql.Data.MySqlClient

''' <summary>A loan (ayuda económica) granted to a customer.</summary>
Public Class ayuda_economica
    Inherits ClsEntidadBase(Of ayuda_economica)

    Public Property entidad_id As Integer
    Public Property sucursal_id As Integer
    Public Property proceso_id As Integer
    Public Property nro_ayuda_economica As String
    Public Property fecha As Date
    ''' <summary>The capital granted.</summary>
    Public Property importe As Decimal
    ''' <summary>The granting costs kept from the capital.</summary>
    Public Property gasto As Decimal

    Private _Cliente As cliente
    Public Property Cliente As cliente
        Get
            Return Navegar(_Cliente, entidad_id)
        End Get
        Set(value As cliente)
            _Cliente = value
        End Set
    End Property

    Private _Ayuda_renovacion As ayuda_renovacion
    ''' <summary>The renewal this loan was granted with, or an empty one.</summary>
    Public Property Ayuda_renovacion As ayuda_renovacion
        Get
            If _Ayuda_renovacion Is Nothing Then
                Dim lst As List(Of ayuda_renovacion) = Nothing
                _Ayuda_renovacion = If(Listar(lst, "ayuda_economica_id").FirstOrDefault(), New ayuda_renovacion)
            End If
            Return _Ayuda_renovacion
        End Get
        Set(value As ayuda_renovacion)
            _Ayuda_renovacion = value
        End Set
    End Property

    Private _lstAyudaCancelaTer As List(Of ayuda_cancela_ter)
    Public Property lstAyudaCancelaTer As List(Of ayuda_cancela_ter)
        Get
            Return Listar(_lstAyudaCancelaTer, "ayuda_economica_id")
        End Get
        Set(value As List(Of ayuda_cancela_ter))
            _lstAyudaCancelaTer = value
        End Set
    End Property

    ''' <summary>What the customer is actually handed: the capital less costs, the renewed loans' balances and the third-party debts cancelled.</summary>
    Public ReadOnly Property v_Liquido As Decimal
        Get
            Return importe - gasto - Ayuda_renovacion.lst_AyudaRenovacionLinea.Sum(Function(l) l.importe) - lstAyudaCancelaTer.Sum(Function(c) c.importe)
        End Get
    End Property

    ''' <summary>
    ''' The loans granted between the dates; nro, entidad_id and sucursal_id filter when given
    ''' (Nothing/0: all). conProceso keeps only those already posted; soloConGasto those with costs.
    ''' </summary>
    Public Shared Function FillListByFilter(conn As MySqlConnection, desde As Date, hasta As Date,
                                            Optional nro As String = Nothing, Optional entidad_id As Integer? = Nothing,
                                            Optional sucursal_id As Integer = 0, Optional conProceso As Boolean = False,
                                            Optional soloConGasto As Boolean = False) As List(Of ayuda_economica)
        Dim sql As String = "SELECT * FROM ayuda_economica WHERE fecha >= @p0 AND fecha < @p1"
        Dim valores As New List(Of Object) From {desde.Date, hasta.Date.AddDays(1)}
        If Not String.IsNullOrEmpty(nro) Then
            sql &= " AND nro_ayuda_economica = @p" & valores.Count
            valores.Add(nro)
        End If
        If entidad_id.HasValue Then
            sql &= " AND entidad_id = @p" & valores.Count
            valores.Add(entidad_id.Value)
        End If
        If sucursal_id > 0 Then
            sql &= " AND sucursal_id = @p" & valores.Count
            valores.Add(sucursal_id)
        End If
        If conProceso Then sql &= " AND proceso_id > 0"
        If soloConGasto Then sql &= " AND gasto > 0"
        Return Consulta(sql & " ORDER BY fecha, id", conn, valores.ToArray())
    End Function
End Class
