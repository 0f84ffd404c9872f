Imports MySql.Data.MySqlClient

''' <summary>A bank expense (or bank credit) on an account, with its lines.</summary>
Public Class banco_gasto
    Inherits ClsEntidadBase(Of banco_gasto)

    ''' <summary>
    ''' Shadows hides a base-class member of the same name, so code that holds this object typed as
    ''' the base class reaches that member, not this date.
    ''' </summary>
    Public Shadows Property fechahora As Date
    Public Property banco_sucursal_cuenta_id As Integer
    Public Property proceso_id As Integer

    ''' <summary>Follows a changed banco_sucursal_cuenta_id.</summary>
    Private _Banco_sucursal_cuenta As banco_sucursal_cuenta
    Public Property Banco_sucursal_cuenta As banco_sucursal_cuenta
        Get
            ' The cached account is compared with the current id. For example, with account 4
            ' cached and banco_sucursal_cuenta_id now 7, the cache is discarded and Navegar
            ' receives Nothing and 7.
            If _Banco_sucursal_cuenta IsNot Nothing AndAlso _Banco_sucursal_cuenta.id <> banco_sucursal_cuenta_id Then _Banco_sucursal_cuenta = Nothing
            Return Navegar(_Banco_sucursal_cuenta, banco_sucursal_cuenta_id)
        End Get
        Set(value As banco_sucursal_cuenta)
            _Banco_sucursal_cuenta = value
        End Set
    End Property

    Private _lstBancoGastoLinea As List(Of banco_gasto_linea)
    Public Property lstBancoGastoLinea As List(Of banco_gasto_linea)
        Get
            Return Listar(_lstBancoGastoLinea, "banco_gasto_id")
        End Get
        Set(value As List(Of banco_gasto_linea))
            _lstBancoGastoLinea = value
        End Set
    End Property

    ''' <summary>True when its lines were saved under the process category "CREDITO BANCARIOS".</summary>
    Public ReadOnly Property vEsCredito As Boolean
        Get
            ' An unsaved expense (id 0) cannot have saved lines, so no query is sent.
            If id = 0 Then Return False
            ' This reads the saved rows, not lstBancoGastoLinea, so lines that are added or
            ' changed but not yet saved do not count. The first matching row is enough to return
            ' True.
            Return Escalar("SELECT 1 FROM banco_gasto_linea l JOIN proceso p ON p.id = l.proceso_id JOIN proceso_cat c ON c.id = p.proceso_cat_id " &
                           "WHERE l.banco_gasto_id = @p0 AND c.nombre = 'CREDITO BANCARIOS' LIMIT 1", getConn, id) IsNot Nothing
        End Get
    End Property

    ''' <summary>Sum of the lines not marked for deletion, in the account's currency.</summary>
    Public ReadOnly Property v_total As Decimal
        Get
            ' Lines marked "D" are left out, so the total already reflects pending deletions. For
            ' example, lines of 100 and 50 plus a "D" line of 30 give 150.
            Return lstBancoGastoLinea.Where(Function(x) x.EstadoFila <> "D"c).Sum(Function(x) x.importe)
        End Get
    End Property

    Public ReadOnly Property v_totalPesos As Decimal
        Get
            ' Each line's stored peso amount is summed rather than converted here. A line without
            ' that extra value counts as 0.
            Return lstBancoGastoLinea.Where(Function(x) x.EstadoFila <> "D"c).Sum(Function(x) x.vImportePesosAdic)
        End Get
    End Property
End Class
