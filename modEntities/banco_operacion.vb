Imports MySql.Data.MySqlClient

''' <summary>A bank operation: DEPOSITO, EXTRACCION, TRANSFERENCIA (also COBRO, TRANSFERENCIA A RENDIR).</summary>
Public Class banco_operacion
    Inherits ClsEntidadBase(Of banco_operacion)

    ''' <summary>
    ''' vOrigen and vDestino compare tipo as exact text with "DEPOSITO" and "EXTRACCION"; other
    ''' spellings fall through to their empty results.
    ''' </summary>
    Public Property tipo As String
    Public Property nro_referencia As String
    Public Shadows Property fechahora As Date
    ''' <summary>
    ''' vFecha_diferida treats a date part of 1/1/1900 as no deferred date.
    ''' </summary>
    Public Property fecha_diferida As Date
    Public Property importe As Decimal
    Public Property saldo As Decimal
    Public Property usuario_id As Integer
    ''' <summary>
    ''' The user shown by vRealizaAyN. It is separate from usuario_id, which nothing in this class
    ''' reads.
    ''' </summary>
    Public Property usuario_realiza_id As Integer
    Public Property observacion As String
    ''' <summary>
    ''' The accounting account on the cash side. It is the origin text of a deposit without cheques,
    ''' the destination text of an extraction, and the second choice for the origin currency.
    ''' </summary>
    Public Property cuenta_id As Integer
    Public Property banco_sucursal_cuenta_origen_id As Integer
    Public Property banco_sucursal_cuenta_destino_id As Integer
    Public Property proceso_id As Integer

    Private _Cuenta As cuenta
    Public Property Cuenta As cuenta
        Get
            Return Navegar(_Cuenta, cuenta_id)
        End Get
        Set(value As cuenta)
            _Cuenta = value
        End Set
    End Property

    Private _Banco_sucursal_cuenta_origen As banco_sucursal_cuenta
    Public Property Banco_sucursal_cuenta_origen As banco_sucursal_cuenta
        Get
            Return Navegar(_Banco_sucursal_cuenta_origen, banco_sucursal_cuenta_origen_id)
        End Get
        Set(value As banco_sucursal_cuenta)
            _Banco_sucursal_cuenta_origen = value
        End Set
    End Property

    Private _Banco_sucursal_cuenta_destino As banco_sucursal_cuenta
    Public Property Banco_sucursal_cuenta_destino As banco_sucursal_cuenta
        Get
            Return Navegar(_Banco_sucursal_cuenta_destino, banco_sucursal_cuenta_destino_id)
        End Get
        Set(value As banco_sucursal_cuenta)
            _Banco_sucursal_cuenta_destino = value
        End Set
    End Property

    Private _Proceso As proceso
    Public Property Proceso As proceso
        Get
            Return Navegar(_Proceso, proceso_id)
        End Get
        Set(value As proceso)
            _Proceso = value
        End Set
    End Property

    Private _UsuarioRealiza As usuario
    ''' <summary>
    ''' Private, read only by vRealizaAyN.
    ''' </summary>
    Private ReadOnly Property UsuarioRealiza As usuario
        Get
            Return Navegar(_UsuarioRealiza, usuario_realiza_id)
        End Get
    End Property

    Private _lst_BancoOperacionCheque As List(Of banco_operacion_cheque)
    Public Property lst_BancoOperacionCheque As List(Of banco_operacion_cheque)
        Get
            Return Listar(_lst_BancoOperacionCheque, "banco_operacion_id")
        End Get
        Set(value As List(Of banco_operacion_cheque))
            _lst_BancoOperacionCheque = value
        End Set
    End Property

    Private _lst_BancoOperacionComprobante As List(Of banco_operacion_comprobante)
    Public Property lst_BancoOperacionComprobante As List(Of banco_operacion_comprobante)
        Get
            Return Listar(_lst_BancoOperacionComprobante, "banco_operacion_id")
        End Get
        Set(value As List(Of banco_operacion_comprobante))
            _lst_BancoOperacionComprobante = value
        End Set
    End Property

    ''' <summary>The banknotes: chosen ones while new; for a saved operation, those moved by its process.</summary>
    Private _v_lst_Billete As List(Of billete)
    Public Property v_lst_Billete As List(Of billete)
        Get
            If _v_lst_Billete Is Nothing Then
                ' The list is built once and cached. Assigning a list replaces it, and assigning
                ' Nothing makes the next read build it again by the same rule.
                _v_lst_Billete = If(proceso_id = 0, New List(Of billete), billete.FillListByProceso(proceso_id, getConn))
            End If
            Return _v_lst_Billete
        End Get
        Set(value As List(Of billete))
            _v_lst_Billete = value
        End Set
    End Property

    ''' <summary>The currency the money leaves from: the origin bank account, else the cash (or cheque) account.</summary>
    Private ReadOnly Property MonedaOrigen As moneda
        Get
            Dim m As moneda = Nothing
            ' The checks run in order, and the first one that applies wins. For example, a deposit
            ' with cuenta_id set, whose account has moneda_id 2, and no origin bank account, takes
            ' currency 2 even when a destination bank account is set.
            If banco_sucursal_cuenta_origen_id > 0 Then
                m = Banco_sucursal_cuenta_origen.Moneda
            ElseIf cuenta_id > 0 AndAlso Cuenta.moneda_id > 0 Then
                m = moneda.FillById(Cuenta.moneda_id, getConn)
            ElseIf banco_sucursal_cuenta_destino_id > 0 Then
                m = Banco_sucursal_cuenta_destino.Moneda
            End If
            ' With no currency found, or one with id 0, currency 1 is used; v_importePeso returns
            ' importe unchanged for it.
            If m Is Nothing OrElse m.id = 0 Then m = moneda.FillById(1, getConn)
            ' If currency 1 cannot be read either, an empty moneda (id 0) is returned, so callers
            ' such as vMonedaSimbolo and v_importePeso never get Nothing.
            Return If(m, New moneda)
        End Get
    End Property

    ''' <summary>importe in pesos, from the origin currency.</summary>
    Public ReadOnly Property v_importePeso As Decimal
        Get
            Dim m = MonedaOrigen
            ' Ids 1 and 0 need no conversion; any other currency converts through its Cotizar.
            If m.id = 1 OrElse m.id = 0 Then Return importe
            Return m.Cotizar(importe)
        End Get
    End Property

    Public ReadOnly Property vTipo As String
        Get
            Return tipo
        End Get
    End Property

    Public ReadOnly Property vOrigen As String
        Get
            If banco_sucursal_cuenta_origen_id > 0 Then Return Banco_sucursal_cuenta_origen.v_Descripcion
            ' An origin bank account has already returned above, so this text only describes
            ' deposits with linked cheques and no origin account. Any link at all selects it, even
            ' when cuenta_id is also set.
            If tipo = "DEPOSITO" AndAlso lst_BancoOperacionCheque.Count > 0 Then Return "Cheques de terceros"
            If tipo = "DEPOSITO" Then Return Cuenta.descripcion
            ' Types other than DEPOSITO with no origin bank account show an empty origin.
            Return ""
        End Get
    End Property

    Public ReadOnly Property vDestino As String
        Get
            ' The destination bank account comes first; the cash account's description only names
            ' the destination of an extraction without one.
            If banco_sucursal_cuenta_destino_id > 0 Then Return Banco_sucursal_cuenta_destino.v_Descripcion
            If tipo = "EXTRACCION" Then Return Cuenta.descripcion
            Return ""
        End Get
    End Property

    Public ReadOnly Property vMonedaSimbolo As String
        Get
            Return MonedaOrigen.simbolo
        End Get
    End Property

    Public ReadOnly Property vFecha_diferida As String
        Get
            ' Only the date part is compared, so a 1/1/1900 value that carries a time still shows
            ' as blank.
            Return If(fecha_diferida.Date = #1/1/1900#, "", fecha_diferida.ToShortDateString)
        End Get
    End Property

    Public ReadOnly Property vRealizaAyN As String
        Get
            Return UsuarioRealiza.ApeyNom
        End Get
    End Property

    ''' <summary>The operations dated from desde to hasta (whole days), oldest first.</summary>
    Public Shared Function FillListByFilter(conn As MySqlConnection, desde As Date, hasta As Date) As List(Of banco_operacion)
        ' The upper bound is midnight after hasta and is excluded, so every time on hasta is
        ' included. For example, desde and hasta both on day D covers D 00:00 up to, but not
        ' including, D+1 00:00.
        Return Consulta("SELECT * FROM banco_operacion WHERE fechahora >= @p0 AND fechahora < @p1 ORDER BY fechahora, id", conn, desde.Date, hasta.Date.AddDays(1))
    End Function

    ''' <summary>Loads, in bulk, the cheque links (with their cheques), processes and bank accounts of the operations.</summary>
    Public Shared Sub CargarRelaciones(lista As List(Of banco_operacion), conn As MySqlConnection)
        ' With no operations there is nothing to load, and no queries are sent.
        If lista Is Nothing OrElse lista.Count = 0 Then Return
        Dim ids = lista.Select(Function(x) x.id).Distinct.ToList
        ' One query loads the links of all the operations, instead of one query per operation.
        Dim lstBoc = banco_operacion_cheque.FillListByBancoOperacionIds(ids, conn)
        ' The cheques of every link are fetched together and attached by id. A link whose cheque
        ' is not found keeps its Cheque unset.
        Dim lstCheques = cheque.FillListByIds(lstBoc.Select(Function(x) x.cheque_id).Distinct.ToList, conn)
        For Each boc In lstBoc
            Dim ch = lstCheques.Find(Function(x) x.id = boc.cheque_id)
            If ch IsNot Nothing Then boc.Cheque = ch
        Next
        Dim lstProcesos = proceso.FillListByIds(lista.Select(Function(x) x.proceso_id).Distinct.ToList, conn)
        ' The origin and destination ids are merged into one distinct list, so a single query
        ' loads the bank accounts of both sides.
        Dim bscIds = lista.Select(Function(x) x.banco_sucursal_cuenta_origen_id).Union(lista.Select(Function(x) x.banco_sucursal_cuenta_destino_id)).Distinct.ToList
        Dim lstBsc = banco_sucursal_cuenta.FillListByIds(bscIds, conn)
        For Each op In lista
            Dim o = op
            ' Each operation receives its own filtered list, which is empty when it has no links.
            ' The list is set through the property, so the getter's Listar call is handed this
            ' list instead of the empty cache.
            o.lst_BancoOperacionCheque = lstBoc.FindAll(Function(x) x.banco_operacion_id = o.id)
            For Each boc In o.lst_BancoOperacionCheque
                ' Each link points back to this same instance, so code that moves from a link to
                ' its operation reaches the loaded object.
                boc.Banco_operacion = o
            Next
            Dim p = lstProcesos.Find(Function(x) x.id = o.proceso_id)
            ' Only rows that were found are assigned. Otherwise the property keeps whatever it
            ' held, and its getter falls back to Navegar.
            If p IsNot Nothing Then o.Proceso = p
            Dim bo = lstBsc.Find(Function(x) x.id = o.banco_sucursal_cuenta_origen_id)
            If bo IsNot Nothing Then o.Banco_sucursal_cuenta_origen = bo
            Dim bd = lstBsc.Find(Function(x) x.id = o.banco_sucursal_cuenta_destino_id)
            If bd IsNot Nothing Then o.Banco_sucursal_cuenta_destino = bd
        Next
    End Sub
End Class
