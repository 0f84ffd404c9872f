Imports MySql.Data.MySqlClient

''' <summary>A cheque deposited, extracted with, or otherwise moved by a bank operation.</summary>
Public Class banco_operacion_cheque
    Inherits ClsEntidadBase(Of banco_operacion_cheque)

    Public Property cheque_id As Integer
    Public Property banco_operacion_id As Integer

    Private _Cheque As cheque
    Public Property Cheque As cheque
        Get
            Return Navegar(_Cheque, cheque_id)
        End Get
        Set(value As cheque)
            _Cheque = value
        End Set
    End Property

    Private _Banco_operacion As banco_operacion
    Public Property Banco_operacion As banco_operacion
        Get
            Return Navegar(_Banco_operacion, banco_operacion_id)
        End Get
        Set(value As banco_operacion)
            _Banco_operacion = value
        End Set
    End Property

    ''' <summary>The cheque's movement made by this operation, or a new empty one.</summary>
    Private _ChequeMovimiento As cheque_movimiento
    Public Property ChequeMovimiento As cheque_movimiento
        Get
            If _ChequeMovimiento Is Nothing Then
                ' Looked up only for a saved operation. The cheque key is cheque_id or, while that
                ' is still 0, the id of the assigned Cheque object, so a cheque set through the
                ' property but not yet copied into cheque_id still matches.
                If banco_operacion_id > 0 Then _ChequeMovimiento = cheque_movimiento.FillByBancoOperacionCheque(banco_operacion_id, If(cheque_id > 0, cheque_id, Cheque.id), getConn)
                ' When no movement is found, an empty cheque_movimiento is cached, so later reads
                ' return that same object until the setter replaces it.
                If _ChequeMovimiento Is Nothing Then _ChequeMovimiento = New cheque_movimiento
            End If
            Return _ChequeMovimiento
        End Get
        Set(value As cheque_movimiento)
            _ChequeMovimiento = value
        End Set
    End Property

    Public ReadOnly Property vPertenece As String
        Get
            Return Cheque.pertenece
        End Get
    End Property

    Public ReadOnly Property v_comprobante As String
        Get
            Return Cheque.nro_cheque
        End Get
    End Property

    ''' <summary>The bank: that of the account for own cheques, the typed name for third-party ones.</summary>
    Public ReadOnly Property v_banco As String
        Get
            ' Own cheques carry a bank account and reach the bank through branch and bank.
            ' Otherwise the bank row chosen by banco_id is used, and otherwise the free-text
            ' banco; e.g. banco_sucursal_cuenta_id 0 and banco_id 0 give Cheque.banco.
            If Cheque.banco_sucursal_cuenta_id > 0 Then Return Cheque.Banco_Sucursal_Cuenta.Banco_sucursal.Banco.nombre
            If Cheque.banco_id > 0 Then Return Cheque.BancoObj.nombre
            Return Cheque.banco
        End Get
    End Property

    Public ReadOnly Property v_importe As Decimal
        Get
            Return Cheque.importe
        End Get
    End Property

    Public ReadOnly Property vMonedaSimbolo As String
        Get
            ' With no account on the cheque, the symbol comes from the moneda whose id is 1, and
            ' from a new empty moneda if that row is not found.
            If Cheque.banco_sucursal_cuenta_id > 0 Then Return Cheque.Banco_Sucursal_Cuenta.Moneda.simbolo
            Return If(moneda.FillById(1, getConn), New moneda).simbolo
        End Get
    End Property

    Friend Shared Function FillListByBancoOperacionIds(ids As List(Of Integer), conn As MySqlConnection) As List(Of banco_operacion_cheque)
        ' Loads the cheques of several operations in one call, keyed by banco_operacion_id.
        Return FillListByColumna("banco_operacion_id", ids, conn)
    End Function
End Class
