' Manages fiscal configuration for the session's company and branch. It filters the cached fiscal
' list, persists the current fiscal and lot according to their EstadoFila, loads lots for a date
' range, and builds selector lists. Persistence uses the inherited connection and transaction
' unless the caller passes its own. Option Compare Text makes string comparisons in this file
' case-insensitive.
Option Compare Text

Imports modEntities

Public Class ClsFiscal
    Inherits modEntities.ClsMain

    Private _iFiscal As modFiscal.ClsFiscal
    Public Property iFiscal() As modFiscal.ClsFiscal
        Get
            If _iFiscal Is Nothing Then _iFiscal = New modFiscal.ClsFiscal
            Return _iFiscal
        End Get
        Set(ByVal value As modFiscal.ClsFiscal)
            _iFiscal = value
        End Set
    End Property

    Private _Fiscal As modEntities.fiscal
    Public Property Fiscal() As modEntities.fiscal
        Get
            If _Fiscal Is Nothing Then _Fiscal = New modEntities.fiscal
            Return _Fiscal
        End Get
        Set(ByVal value As modEntities.fiscal)
            _Fiscal = value
        End Set
    End Property

    Private _FiscalLote As fiscal_lote
    Public Property FiscalLote() As fiscal_lote
        Get
            If _FiscalLote Is Nothing Then _FiscalLote = New fiscal_lote
            Return _FiscalLote
        End Get
        Set(ByVal value As fiscal_lote)
            _FiscalLote = value
        End Set
    End Property

    Private _FiscalLinea As fiscal_lote_linea
    Public Property FiscalLinea() As fiscal_lote_linea
        Get
            If _FiscalLinea Is Nothing Then _FiscalLinea = New fiscal_lote_linea
            Return _FiscalLinea
        End Get
        Set(ByVal value As fiscal_lote_linea)
            _FiscalLinea = value
        End Set
    End Property

    Private _lstFiscal As List(Of modEntities.fiscal)
    Public Property lstFiscal() As List(Of modEntities.fiscal)
        Get
            If _lstFiscal Is Nothing Then _lstFiscal = New List(Of modEntities.fiscal)
            Return _lstFiscal
        End Get
        Set(ByVal value As List(Of modEntities.fiscal))
            _lstFiscal = value
        End Set
    End Property

    Private _lstFiscalLote As List(Of fiscal_lote)
    Public Property lstFiscalLote() As List(Of fiscal_lote)
        Get
            If _lstFiscalLote Is Nothing Then _lstFiscalLote = New List(Of fiscal_lote)
            Return _lstFiscalLote
        End Get
        Set(ByVal value As List(Of fiscal_lote))
            _lstFiscalLote = value
        End Set
    End Property

    Public Sub CargarFiscal()
        ' Fiscals are joined to their branch so they can be filtered by the branch's empresa_id,
        ' keeping only those of the session company.
        Dim lst = (From f In modEntities.ClsEnumerados.Instancia.lst_Fiscal Join s In modEntities.ClsEnumerados.Instancia.lst_Sucursal On f.sucursal_id Equals s.id Select f, s).ToList
        lstFiscal = (From b In lst Where b.s.empresa_id = modEntities.ClsVariablesSesion.Instancia.Empresa.id Select b.f).ToList
    End Sub

    Public Sub PersistirFiscal()
        With Me.Fiscal
            Select Case .EstadoFila
                Case "N"c
                    ' Insert's return value becomes the entity id, so a later NuevoNroLote or lot
                    ' save sees the stored id.
                    .id = .Insert(Me.getConn, Me.gettrn)
                Case "U"c
                    .Update(Me.getConn, Me.gettrn)
                Case "D"c
                    .Delete(Me.getConn, Me.gettrn)
                Case Else
                    ' Any state other than N, U or D goes to InsertUpdate.
                    .InsertUpdate(Me.getConn, Me.gettrn)
            End Select
        End With
    End Sub

    Public Function NuevoNroLote() As Integer
        ' Returns whatever ReturnLastNro gives for the current Fiscal's point of sale and id.
        Return fiscal_lote.ReturnLastNro(Me.Fiscal.pto_vta_id, Me.Fiscal.id)
    End Function

    Public Shared Function FiscalPorDefecto() As modEntities.fiscal

        ' A positive idFiscal setting takes priority over the branch. If no fiscal has that id,
        ' the branch lookup is skipped and an empty fiscal is returned.
        If My.Settings.idFiscal > 0 Then
            Dim lst = From f In modEntities.ClsEnumerados.Instancia.lst_Fiscal Where f.id = My.Settings.idFiscal
            If lst.Count > 0 Then
                Return lst.First
            End If
        Else
            Dim lst = From f In modEntities.ClsEnumerados.Instancia.lst_Fiscal Where f.sucursal_id = modEntities.ClsVariablesSesion.Instancia.Sucursal.id
            If lst.Count > 0 Then
                Return lst.First
            End If
        End If

        ' Callers always get an object, never Nothing, even when no fiscal matches.
        Return New modEntities.fiscal
    End Function

    ''' <summary>
    ''' Passing conn and trn lets the lot save join a caller's transaction; otherwise the class's
    ''' own connection and transaction are used.
    ''' </summary>
    Public Sub PersistirLote(Optional ByVal conn As MySql.Data.MySqlClient.MySqlConnection = Nothing, Optional ByVal trn As MySql.Data.MySqlClient.MySqlTransaction = Nothing)
        If conn Is Nothing Then conn = Me.getConn
        If trn Is Nothing Then trn = Me.gettrn

        With Me.FiscalLote
            ' Under Option Compare Text, "d" also selects Delete; every other state goes to
            ' InsertUpdate.
            If .EstadoFila = "D" Then
                .Delete(conn, trn)
            Else
                .InsertUpdate(conn, trn)
            End If
        End With
    End Sub

    Public Sub CargarLotes(ByVal desde As Date, ByVal hasta As Date)
        ' With an open cash session, lots are limited to its caja_id; otherwise 0 is passed as the
        ' caja filter.
        If modEntities.ClsVariablesSesion.Instancia.CajaOperacion.vAbierta Then
            lstFiscalLote = fiscal_lote.FillListByParameters(desde, hasta, modEntities.ClsVariablesSesion.Instancia.CajaOperacion.caja_id, False)
        Else
            lstFiscalLote = fiscal_lote.FillListByParameters(desde, hasta, 0, False)
        End If
    End Sub

    Public Function getFiscales() As List(Of modEntities.fiscal)
        Dim lst As New List(Of modEntities.fiscal)
        ' The "(Todas)" entry keeps its default id and is inserted first, as an all-fiscals choice
        ' ahead of the current branch's fiscals.
        Dim f As New modEntities.fiscal
        f.nombre = "(Todas)"
        lst.Add(f)
        lst.AddRange(From fis In modEntities.ClsEnumerados.Instancia.lst_Fiscal Where fis.sucursal_id = modEntities.ClsVariablesSesion.Instancia.Sucursal.id)

        Return lst
    End Function

End Class
