Imports MySql.Data.MySqlClient

''' <summary>An account of a bank branch; baja 1900-01-01 means active.</summary>
Public Class banco_sucursal_cuenta
    Inherits ClsEntidadBase(Of banco_sucursal_cuenta)

    Public Property banco_sucursal_id As Integer
    Public Property numero As String
    Public Property tipo As String
    Public Property baja As Date
    Public Property empresa_id As Integer
    Public Property cuenta_id As Integer
    Public Property moneda_id As Integer
    Public Property monto As Decimal
    Public Property tarjeta_id As Integer

    ''' <summary>Balances the callers compute; not stored.</summary>
    Public Property v_saldo As Decimal
    Public Property v_saldoConciliado As Decimal

    ''' <summary>
    ''' Key under which vDiaCierreAdic is stored in adicionales.
    ''' </summary>
    Public Shared ReadOnly Property vNombreAdicDiaCierre As String = "dia_cierre"

    Private _Banco_sucursal As banco_sucursal
    Public Property Banco_sucursal As banco_sucursal
        Get
            If _Banco_sucursal Is Nothing Then
                ' The branch is found by banco_sucursal_id, not by id, and only when that key is
                ' set. A missing branch becomes a new empty banco_sucursal, so the description
                ' getters below can read nombre and Banco without a null check.
                If banco_sucursal_id <> 0 Then _Banco_sucursal = banco_sucursal.FillByBancoSucursalId(banco_sucursal_id, getConn)
                If _Banco_sucursal Is Nothing Then _Banco_sucursal = New banco_sucursal
            End If
            Return _Banco_sucursal
        End Get
        Set(value As banco_sucursal)
            _Banco_sucursal = value
        End Set
    End Property

    Private _Empresa As empresa
    Public Property Empresa As empresa
        Get
            Return Navegar(_Empresa, empresa_id)
        End Get
        Set(value As empresa)
            _Empresa = value
        End Set
    End Property

    Private _Cuenta As cuenta
    Public Property Cuenta As cuenta
        Get
            Return Navegar(_Cuenta, cuenta_id)
        End Get
        Set(value As cuenta)
            _Cuenta = value
        End Set
    End Property

    ''' <summary>The account's currency (that of its accounting account when moneda_id is not set).</summary>
    Private _Moneda As moneda
    Public Property Moneda As moneda
        Get
            ' Navegar gets the account's own moneda_id (e.g. 3), or the Cuenta's moneda_id when it
            ' is 0. TomarMoneda clears _Moneda after changing moneda_id, so this resolves again.
            Return Navegar(_Moneda, If(moneda_id > 0, moneda_id, Cuenta.moneda_id))
        End Get
        Set(value As moneda)
            _Moneda = value
        End Set
    End Property

    Private _lstBancoCuentaAcuerdo As List(Of banco_cuenta_acuerdo)
    Public Property lstBancoCuentaAcuerdo As List(Of banco_cuenta_acuerdo)
        Get
            Return Listar(_lstBancoCuentaAcuerdo, "banco_sucursal_cuenta_id")
        End Get
        Set(value As List(Of banco_cuenta_acuerdo))
            _lstBancoCuentaAcuerdo = value
        End Set
    End Property

    Private _lstTarjetaPlastico As List(Of tarjeta_plastico)
    Public Property lstTarjetaPlastico As List(Of tarjeta_plastico)
        Get
            Return Listar(_lstTarjetaPlastico, "banco_sucursal_cuenta_id")
        End Get
        Set(value As List(Of tarjeta_plastico))
            _lstTarjetaPlastico = value
        End Set
    End Property

    ''' <summary>Closing day of a card account, kept in adicionales.</summary>
    Public Property vDiaCierreAdic As Integer
        Get
            Dim v = getAdicional(vNombreAdicDiaCierre)
            ' A missing or non-numeric value reads as 0; e.g. "15" gives 15 and "abc" gives 0.
            If v Is Nothing OrElse Not IsNumeric(v) Then Return 0
            Return CInt(v)
        End Get
        Set(value As Integer)
            setAdicional(vNombreAdicDiaCierre, value)
        End Set
    End Property

    Public ReadOnly Property v_TipoMoneda As String
        Get
            ' Trim drops the leading space when tipo is empty, leaving just the symbol.
            Return (tipo & " " & Moneda.simbolo).Trim
        End Get
    End Property

    Public ReadOnly Property v_empresa As String
        Get
            Return Empresa.razonsocial
        End Get
    End Property

    ''' <summary>Bank, type and number; a placeholder (id 0) shows its branch's nombre.</summary>
    Public ReadOnly Property v_Descripcion As String
        Get
            ' An account with id 0 has no bank, type or number to show, so the branch nombre
            ' stands alone. The same rule heads the other descriptions below.
            If id = 0 Then Return Banco_sucursal.nombre
            Return Banco_sucursal.Banco.nombre & " - " & tipo & " Nro " & numero & " (" & Moneda.simbolo & ")"
        End Get
    End Property

    Public ReadOnly Property v_DescripcionLarga As String
        Get
            If id = 0 Then Return Banco_sucursal.nombre
            Return Banco_sucursal.Banco.nombre & " - Suc. " & Banco_sucursal.numero & " " & Banco_sucursal.nombre & " - " & tipo & " Nro " & numero & " (" & Moneda.simbolo & ")"
        End Get
    End Property

    Public ReadOnly Property v_bancoSaldo As String
        Get
            If id = 0 Then Return Banco_sucursal.nombre
            ' The balance is rounded to two places and placed right after the symbol with no
            ' space; e.g. v_saldo 1234.567 shows as 1234.57.
            Return v_Descripcion & " " & Moneda.simbolo & Math.Round(v_saldo, 2)
        End Get
    End Property

    Public ReadOnly Property vCuentaBancoCorto As String
        Get
            If id = 0 Then Return Banco_sucursal.nombre
            Return Banco_sucursal.Banco.nombre & " " & numero
        End Get
    End Property

    Public ReadOnly Property v_CuentaBanco As String
        Get
            Return v_Descripcion
        End Get
    End Property

    ''' <summary>The currency is taken from the accounting account when it has one.</summary>
    Public Overrides Function Insert(conn As MySqlConnection, trn As MySqlTransaction) As Integer
        ' The currency is synced before the base Insert writes the row, so moneda_id is saved as
        ' the accounting account's.
        TomarMoneda()
        Return MyBase.Insert(conn, trn)
    End Function

    Public Overrides Sub Update(conn As MySqlConnection, trn As MySqlTransaction)
        ' The same sync runs before an update, so changing cuenta_id also moves the saved
        ' currency.
        TomarMoneda()
        MyBase.Update(conn, trn)
    End Sub

    Private Sub TomarMoneda()
        ' Copies only when the cached Cuenta is the one cuenta_id points to and it has a currency.
        ' E.g. moneda_id 1 with a Cuenta of moneda_id 2 is saved as 2, while a Cuenta with
        ' moneda_id 0 leaves 1 in place.
        If cuenta_id > 0 AndAlso Cuenta.id = cuenta_id AndAlso Cuenta.moneda_id > 0 Then moneda_id = Cuenta.moneda_id
        ' Dropped in every case, so the next Moneda read follows the current moneda_id.
        _Moneda = Nothing
    End Sub

    Friend Shared Function FillListByBancoSucursalId(banco_sucursal_id As Integer, conn As MySqlConnection) As List(Of banco_sucursal_cuenta)
        ' Wraps the single key in a list for FillListByColumna;
        ' banco_sucursal.lst_BancoSucursalCuenta loads through here.
        Return FillListByColumna("banco_sucursal_id", New List(Of Integer) From {banco_sucursal_id}, conn)
    End Function
End Class
