' Keeps a working set of banknotes for one currency, supplies autocomplete lists for entering
' denominations and serial numbers, and saves a chosen note together with a movement record. The
' current note, the movement, the currency and every list are created lazily by their properties,
' so reading them never returns Nothing, even after a caller sets one to Nothing. Moneda must be
' set before the autocomplete methods run, because both filter by its id. Notes already held in
' lstBillete are left out of serial suggestions, and CargarListaBilletes drops any note found in
' lstBlackBilletes.
Imports System.Windows.Forms
Imports modEntities

Public Class ClsBilletes
    Inherits ClsMain

    Private _PagoProv As pago_prov
    Private _Billete As billete
    Private _BilleteMovimiento As billete_movimiento
    Private _Moneda As moneda

    Private _lstBillete As List(Of billete)
    ''' <summary>
    ''' Backs the lstBilletesPosibles property, despite the different name.
    ''' </summary>
    Private _lstBilletesDisponibles As List(Of billete)
    Private _lstBlackBilletes As List(Of billete)

    Public Property Billete As billete
        Get
            If IsNothing(_Billete) Then
                _Billete = New billete
            End If
            Return _Billete
        End Get
        Set(value As billete)
            _Billete = value
        End Set
    End Property
    Public Property BilleteMovimiento As billete_movimiento
        Get
            If IsNothing(_BilleteMovimiento) Then
                _BilleteMovimiento = New billete_movimiento
            End If
            Return _BilleteMovimiento
        End Get
        Set(value As billete_movimiento)
            _BilleteMovimiento = value
        End Set
    End Property
    Public Property Moneda As moneda
        Get
            If IsNothing(_Moneda) Then
                _Moneda = New moneda
            End If
            Return _Moneda
        End Get
        Set(value As moneda)
            _Moneda = value
        End Set
    End Property

    Public Property lstBillete As List(Of billete)
        Get
            If IsNothing(_lstBillete) Then
                _lstBillete = New List(Of billete)
            End If
            Return _lstBillete
        End Get
        Set(value As List(Of billete))
            _lstBillete = value
        End Set
    End Property
    Public Property lstBilletesPosibles As List(Of billete)
        Get
            If IsNothing(_lstBilletesDisponibles) Then
                _lstBilletesDisponibles = New List(Of billete)
            End If
            Return _lstBilletesDisponibles
        End Get
        Set(value As List(Of billete))
            _lstBilletesDisponibles = value
        End Set
    End Property
    Public Property lstBlackBilletes As List(Of billete)
        Get
            If IsNothing(_lstBlackBilletes) Then
                _lstBlackBilletes = New List(Of billete)
            End If
            Return _lstBlackBilletes
        End Get
        Set(value As List(Of billete))
            _lstBlackBilletes = value
        End Set
    End Property

    ''' <summary>
    ''' Fetches notes of the current Moneda that match denominacion and nroSerie and keeps them in
    ''' lstBilletesPosibles. It then offers only serial numbers whose id is not already in
    ''' lstBillete, so a note picked once is not suggested again. Assigning to the function name
    ''' sets the returned collection.
    ''' </summary>
    Public Function BilletesPosibles(denominacion As Integer, nroSerie As String) As AutoCompleteStringCollection
        BilletesPosibles = New AutoCompleteStringCollection()

        lstBilletesPosibles = billete.FillListDisponibles(getConn, Moneda.id, denominacion, nroSerie)

        For Each bp In lstBilletesPosibles.Where(Function(p) Not lstBillete.Exists(Function(x) x.id = p.id)).ToList()
            BilletesPosibles.Add(bp.nro_serie)
        Next
    End Function
    ''' <summary>
    ''' Adds one text entry per row returned for the current Moneda; duplicate denominations are not
    ''' removed here.
    ''' </summary>
    Public Function DenominacionesPosibles() As AutoCompleteStringCollection
        DenominacionesPosibles = New AutoCompleteStringCollection()
        Dim listaDenominaciones As New List(Of billete)

        listaDenominaciones = billete.FillListDenominaciones(getConn, Me.Moneda.id)

        For Each den In listaDenominaciones
            DenominacionesPosibles.Add(CStr(den.denominacion))
        Next
    End Function

    ''' <summary>
    ''' Fills the existing Billete in place from currency, denomination and serial, so a later
    ''' PersistirBillete acts on that note.
    ''' </summary>
    Public Sub ObtenerBillete(moneda As moneda, denominacion As Integer, nro_serie As String)
        Billete.FillByDatosBillete(moneda.id, denominacion, nro_serie, getConn)
    End Sub
    ''' <summary>
    ''' Replaces lstBillete with the notes listed as available for Mon, then removes by id any note
    ''' that is also in lstBlackBilletes. The filter is skipped when the blacklist is empty.
    ''' </summary>
    Public Sub CargarListaBilletes(Mon As moneda)
        lstBillete = billete.FillListDisponibles(ClsVariablesSesion.Instancia.getConn, Mon.id, 0, "")
        If Me.lstBlackBilletes.Count > 0 Then
            'Valido que los billetes que tengo no esten en la black
            lstBillete = lstBillete.FindAll(Function(x) Not lstBlackBilletes.Exists(Function(y) y.id _
                                                                                          = x.id))
        End If
    End Sub
    ''' <summary>
    ''' Saves Billete and then inserts a movement row linked to it. When guardar is True, this
    ''' method opens, commits or rolls back its own transaction. Otherwise it uses whatever gettrn
    ''' returns and leaves commit to the caller.
    ''' </summary>
    Public Sub PersistirBillete(tipoMovimiento As String, proceso_id As Integer, Optional guardar As Boolean = False)
        If guardar Then
            IniciarTrn()
        End If

        Try
            With Me.Billete
                .InsertUpdate(getConn, gettrn)

                'carga billete movimiento
                BilleteMovimiento = Nothing
                ' Setting BilleteMovimiento to Nothing just before makes this getter create a
                ' fresh record, so each call inserts a new movement instead of reusing the
                ' previous one.
                BilleteMovimiento.tipo = tipoMovimiento
                BilleteMovimiento.proceso_id = proceso_id
                BilleteMovimiento.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                ' The id is read after InsertUpdate, so the movement points at the note row that
                ' was just saved.
                BilleteMovimiento.billete_id = .id
                BilleteMovimiento.Insert(getConn, gettrn)
            End With

            If guardar Then
                gettrn.Commit()
            End If
        Catch ex As Exception
            If guardar Then
                gettrn.Rollback()
            End If
            ' Only a transaction opened here is rolled back. The error is rethrown as a new
            ' Exception that carries only the original message.
            Throw New Exception(ex.Message)
        End Try
    End Sub
End Class
