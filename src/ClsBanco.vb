' Maintains a bank and its tree of branches, accounts, account agreements and card plastics,
' saving each object according to its EstadoFila flag: "N" inserts, "U" updates and "D" deletes.
' UpdateBanco commits or rolls back gettrn itself and reports errors in a message box.
' UpdateBanco_Sucursal and its helpers run on the caller's transaction and let exceptions
' propagate. Children are deleted before their parent and receive their parent's id before being
' saved. CuentaValida and SucursalValida check for duplicate numbers among live siblings before a
' save.
Option Compare Text

Imports modEntities
Imports modEntidad
Imports modFunciones
Imports modEstilos

Public Class ClsBanco
    Inherits ClsEntidades

    Private _Banco As banco
    Private _Banco_Sucursal As banco_sucursal
    Private _Banco_SucursalCuenta As banco_sucursal_cuenta
    Private _BancoCuentaAcuerdo As banco_cuenta_acuerdo

    Private _lstBanco As List(Of banco)

    Public Property Banco() As banco
        Get
            If _Banco Is Nothing Then
                _Banco = New banco
            End If
            Return _Banco
        End Get
        Set(ByVal value As banco)
            _Banco = value
        End Set
    End Property

    Public Property Banco_Sucursal() As banco_sucursal
        Get
            If _Banco_Sucursal Is Nothing Then
                _Banco_Sucursal = New banco_sucursal
            End If
            Return _Banco_Sucursal
        End Get
        Set(ByVal value As banco_sucursal)
            _Banco_Sucursal = value
        End Set
    End Property

    ''' <summary>
    ''' Forwards to the inherited BancoSucursalCuenta, so both names refer to one object;
    ''' CuentaValida still reads through this name.
    ''' </summary>
    <Obsolete("Objeto repetido. Utilizar: BancoSucursalCuenta")>
    Public Property Banco_SucursalCuenta() As banco_sucursal_cuenta
        Get
            Return MyBase.BancoSucursalCuenta
        End Get
        Set(ByVal value As banco_sucursal_cuenta)
            MyBase.BancoSucursalCuenta = value
        End Set
    End Property

    Public Property BancoCuentaAcuerdo() As banco_cuenta_acuerdo
        Get
            If _BancoCuentaAcuerdo Is Nothing Then _BancoCuentaAcuerdo = New banco_cuenta_acuerdo
            Return _BancoCuentaAcuerdo
        End Get
        Set(ByVal value As banco_cuenta_acuerdo)
            _BancoCuentaAcuerdo = value
        End Set
    End Property

    Public Property lstBanco() As List(Of banco)
        Get
            If _lstBanco Is Nothing Then
                _lstBanco = New List(Of banco)
            End If
            Return _lstBanco
        End Get
        Set(ByVal value As List(Of banco))
            _lstBanco = value
        End Set
    End Property


    Public Sub UpdateBanco()
        ' Unlike UpdateBanco_Sucursal, this method commits or rolls back gettrn itself after
        ' IniciarTrn.
        IniciarTrn()
        Try
            With Banco
                Select Case .EstadoFila
                    Case Is = "N"c
                        ' A new bank takes the id returned by Insert and is added to lstBanco so
                        ' the list includes it without reloading; "D" is not handled here.
                        .id = .Insert(getConn, gettrn)
                        lstBanco.Add(Banco)
                    Case Is = "U"c
                        .Update(getConn, gettrn)
                End Select
            End With
            gettrn.Commit()
        Catch ex As Exception
            ' Rollback errors are swallowed so the original exception message is the one shown.
            Try
                gettrn.Rollback()
            Catch
            End Try
            ' The error is shown to the user and not rethrown, so callers receive no exception
            ' from a failed save.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Public Sub UpdateBanco_Sucursal()
        ' Nothing here commits; the caller's transaction must be open on gettrn.
        With Banco_Sucursal
            Select Case .EstadoFila
                Case Is = "N"c
                    .Insert(getConn, gettrn)
                    Updatelst_BancoSucursalCuenta()
                Case Is = "U"c
                    .Update(getConn, gettrn)
                    Updatelst_BancoSucursalCuenta()
                Case Is = "D"c
                    ' A branch with id 0 or less was never stored, so "D" does nothing for it;
                    ' otherwise every account is flagged "D" and removed with its children before
                    ' the branch row.
                    If .id > 0 Then
                        For Each bsc As banco_sucursal_cuenta In .lst_BancoSucursalCuenta
                            bsc.EstadoFila = "D"c
                        Next
                        Updatelst_BancoSucursalCuenta()
                        .Delete(getConn, gettrn)
                    End If
            End Select
        End With

        ' Drops the shared branch, account and plastic caches and the bank's branch list, so they
        ' no longer hold the data from before this save.
        ClsEnumerados.Instancia.lst_banco_sucursal = Nothing
        ClsEnumerados.Instancia.lst_banco_sucursal_cuenta = Nothing
        ClsEnumerados.Instancia.lstTarjetaPlastico = Nothing
        Banco_Sucursal.Refresh()
        Banco.lst_BancoSucursal = Nothing
    End Sub

    Private Sub Updatelst_BancoSucursalCuenta()
        For Each bsc As banco_sucursal_cuenta In Banco_Sucursal.lst_BancoSucursalCuenta
            ' Each account takes the branch's banco_sucursal_id rather than its id; agreements and
            ' plastics are saved after the account so they can copy its id.
            bsc.banco_sucursal_id = Banco_Sucursal.banco_sucursal_id
            Select Case bsc.EstadoFila
                Case Is = "N"c
                    bsc.id = bsc.Insert(getConn, gettrn)

                    PersistirAcuerdosCuenta(bsc)
                    PersistirPlasticosCuenta(bsc)
                Case Is = "U"c
                    bsc.InsertUpdate(getConn, gettrn)

                    PersistirAcuerdosCuenta(bsc)
                    PersistirPlasticosCuenta(bsc)
                Case Is = "D"c
                    ' Deleting an account first flags and removes all its agreements and plastics,
                    ' so the account row goes last.
                    For Each _acuerdo As banco_cuenta_acuerdo In bsc.lstBancoCuentaAcuerdo
                        _acuerdo.EstadoFila = "D"c
                    Next
                    PersistirAcuerdosCuenta(bsc)
                    For Each _plastico As tarjeta_plastico In bsc.lstTarjetaPlastico
                        _plastico.EstadoFila = "D"c
                    Next
                    PersistirPlasticosCuenta(bsc)
                    bsc.Delete(getConn, gettrn)
            End Select
        Next
    End Sub

    Private Sub PersistirAcuerdosCuenta(c As banco_sucursal_cuenta)
        For Each bca As banco_cuenta_acuerdo In c.lstBancoCuentaAcuerdo
            ' Every agreement is pointed at the account id; any flag other than "D", including an
            ' unchanged row, goes through InsertUpdate.
            bca.banco_sucursal_cuenta_id = c.id
            Select Case bca.EstadoFila
                Case Is = "D"c
                    bca.Delete(getConn, gettrn)
                Case Else
                    bca.InsertUpdate(getConn, gettrn)
            End Select
        Next
    End Sub

    Private Sub PersistirPlasticosCuenta(c As banco_sucursal_cuenta)
        For Each p As tarjeta_plastico In c.lstTarjetaPlastico
            p.banco_sucursal_cuenta_id = c.id
            Select Case p.EstadoFila
                Case Is = "D"c
                    ' A stored plastic (id > 0) with supplier payments stops the whole save with
                    ' an exception, which passes up through UpdateBanco_Sucursal to its caller;
                    ' the check uses the session connection, not gettrn.
                    If p.id > 0 AndAlso tarjeta_plastico.ExistenPagosProv(p.id, ClsVariablesSesion.Instancia.getConn) Then Throw New Exception("Existen pagos asociados al plástico " & p.vNroDescripcion & ".")
                    p.Delete(getConn, gettrn)
                ' Plastics with any other flag are left untouched.
                Case "N"c, "U"c
                    p.InsertUpdate(getConn, gettrn)
            End Select
        Next
    End Sub

    Public Function CuentaValida()
        ' Declared without a return type, so it returns Object holding a Boolean. An account is
        ' valid when no other account in its branch matches its tipo and numero while not flagged
        ' "D", with baja equal to #1/1/1900# and a different id; e.g. editing account id 4 to a
        ' number held by such an account id 9 returns False.
        Dim cta As banco_sucursal_cuenta = (From x As banco_sucursal_cuenta In Banco_SucursalCuenta.Banco_sucursal.lst_BancoSucursalCuenta _
                                                                                     Where x.EstadoFila <> "D" AndAlso
                                                                                           x.baja = #1/1/1900# AndAlso
                                                                                           x.tipo = Banco_SucursalCuenta.tipo AndAlso
                                                                                           x.numero = Banco_SucursalCuenta.numero AndAlso
                                                                                           x.id <> Banco_SucursalCuenta.id).FirstOrDefault
        If cta Is Nothing Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function SucursalValida()
        ' Same duplicate check for branches: numero must differ from every other branch of the
        ' bank not flagged "D" with fecha_baja = #1/1/1900# and baja = Nothing, comparing
        ' banco_sucursal_id instead of id.
        Dim suc As banco_sucursal = (From x As banco_sucursal In Banco_Sucursal.Banco.lst_BancoSucursal _
                                                                                     Where x.EstadoFila <> "D" AndAlso
                                                                                           x.fecha_baja = #1/1/1900# AndAlso
                                                                                           x.baja = Nothing AndAlso
                                                                                           x.numero = Banco_Sucursal.numero AndAlso
                                                                                           x.banco_sucursal_id <> Banco_Sucursal.banco_sucursal_id).FirstOrDefault
        If suc Is Nothing Then
            Return True
        Else
            Return False
        End If
    End Function


End Class
