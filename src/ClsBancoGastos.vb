' Records bank charges and credits against a company bank account and posts their double-entry
' journal rows. PersistirGastoBancario saves the banco_gasto header first, then each line with its
' own proceso, and finally calls ContableGastoBancario to post debit and bank rows.
' PersistirCambiosBancoLinea works on one saved line: it edits the line and rewrites its existing
' entries, or deletes it. getBancos and getCuentasBancarias fill selectors from cached lists,
' filtered by the session company. Option Compare Text makes every string test here ignore case,
' including the "D"/"U" row states and the "IVA"/"CREDITO" tax lookup.
Option Compare Text
Imports modEntities
Imports modFunciones
Imports MySql.Data.MySqlClient
Public Class ClsBancoGastos
    Inherits ClsMain
    ''' <summary>
    ''' Backing fields for the lazy properties below. A getter creates an empty entity when its
    ''' field is Nothing, so it never returns Nothing, and assigning Nothing makes the next read
    ''' start fresh.
    ''' </summary>
    Private _TipoGasto As gasto_tipo
    Private _Proveedor As proveedor
    Private _BancoGasto As banco_gasto
    Private _BancoGastoLinea As banco_gasto_linea
    Private _Pago As pago
    Private _Banco As banco
    Private _Banco_SucursalCuenta As banco_sucursal_cuenta

    ''' <summary>
    ''' Objeto pago 
    ''' </summary>
    Public Property Pago As pago
        Get
            If _Pago Is Nothing Then
                _Pago = New pago
            End If
            Return _Pago
        End Get
        Set(value As pago)
            _Pago = value
        End Set
    End Property



    ''' <summary>
    ''' Objeto gasto_tipo 
    ''' </summary>
    Public Property TipoGasto As gasto_tipo
        Get
            If _TipoGasto Is Nothing Then
                _TipoGasto = New gasto_tipo
            End If
            Return _TipoGasto
        End Get
        Set(value As gasto_tipo)
            _TipoGasto = value
        End Set
    End Property



    ''' <summary>
    ''' Objeto proveedor 
    ''' </summary>
    Public Property Proveedor As proveedor
        Get
            If _Proveedor Is Nothing Then
                _Proveedor = New proveedor
            End If
            Return _Proveedor
        End Get
        Set(value As proveedor)
            _Proveedor = value
        End Set
    End Property



    ''' <summary>
    ''' Objeto banco_gasto 
    ''' </summary>
    Public Property BancoGasto As banco_gasto
        Get
            If _BancoGasto Is Nothing Then
                _BancoGasto = New banco_gasto
            End If
            Return _BancoGasto
        End Get
        Set(value As banco_gasto)
            _BancoGasto = value
        End Set
    End Property


    ''' <summary>
    ''' Objeto banco_gasto_linea 
    ''' </summary>
    Public Property BancoGastoLinea As banco_gasto_linea
        Get
            If _BancoGastoLinea Is Nothing Then
                _BancoGastoLinea = New banco_gasto_linea
            End If
            Return _BancoGastoLinea
        End Get
        Set(value As banco_gasto_linea)
            _BancoGastoLinea = value
        End Set
    End Property
    ''' <summary>
    ''' Objeto banco 
    ''' </summary>
    Public Property Banco As banco
        Get
            If _Banco Is Nothing Then
                _Banco = New banco
            End If
            Return _Banco
        End Get
        Set(value As banco)
            _Banco = value
        End Set
    End Property
    ''' <summary>
    ''' Objeto banco_sucursal_cuenta 
    ''' </summary>
    Public Property Banco_SucursalCuenta As banco_sucursal_cuenta
        Get
            If _Banco_SucursalCuenta Is Nothing Then
                _Banco_SucursalCuenta = New banco_sucursal_cuenta
            End If
            Return _Banco_SucursalCuenta
        End Get
        Set(value As banco_sucursal_cuenta)
            _Banco_SucursalCuenta = value
        End Set
    End Property

    ''' <summary>
    ''' Joins accounts to branches and banks, keeping the current company's accounts whose baja
    ''' equals the fixed timestamp. Grouping by bank id and taking the first bank of each group
    ''' lists a bank once even when it has several accounts. With no return type, the result is
    ''' typed Object, and the List sits behind it.
    ''' </summary>
    Public Function getBancos()
        Return (From bsc In modEntities.ClsEnumerados.Instancia.lst_banco_sucursal_cuenta
                Join bs In modEntities.ClsEnumerados.Instancia.lst_banco_sucursal On bsc.banco_sucursal_id Equals bs.banco_sucursal_id
                Join b In modEntities.ClsEnumerados.Instancia.lst_Banco On bs.banco_id Equals b.id
                Where bsc.baja = "1900-01-01 00:00:00" And bsc.empresa_id = modEntities.ClsVariablesSesion.Instancia.Empresa.id
                Group By id = b.id Into Group
                Select Group.First.b).ToList
    End Function

    ''' <summary>
    ''' Reads Banco.id, so set Banco before calling. Returns the accounts themselves, not the banks.
    ''' </summary>
    Public Function getCuentasBancarias()
        Return (From bsc In modEntities.ClsEnumerados.Instancia.lst_banco_sucursal_cuenta
                Join bs In modEntities.ClsEnumerados.Instancia.lst_banco_sucursal On bsc.banco_sucursal_id Equals bs.banco_sucursal_id
                Where bsc.baja = "1900-01-01 00:00:00" And bs.banco_id = Banco.id And bsc.empresa_id = modEntities.ClsVariablesSesion.Instancia.Empresa.id
                Select bsc).ToList
    End Function

    ''' <summary>
    ''' esCredito picks the proceso name and negates the journal amounts posted by
    ''' ContableGastoBancario.
    ''' </summary>
    Sub PersistirGastoBancario(Optional esCredito As Boolean = False)
        With BancoGasto
            ' The header is saved before its lines so that its id exists when each line's
            ' banco_gasto_id is set below.
            .id = BancoGasto.InsertUpdate(getConn, gettrn)

            For Each Bancolinea In BancoGasto.lstBancoGastoLinea

                ' A saved line keeps its proceso: its entries are removed here and posted again
                ' below (or, for a "D" line, removed with the proceso).
                If Bancolinea.proceso_id > 0 Then
                    For Each anterior In Bancolinea.Proceso.lst_libro_diario
                        anterior.Delete(getConn, gettrn)
                    Next
                    Bancolinea.Proceso.lst_libro_diario = Nothing
                Else
                ' A new line gets a fresh proceso named by esCredito, dated with the header's
                ' fechahora, and keeps the id that Insert returns. This also happens for a new
                ' line already marked "D", whose proceso is then deleted below.
                If esCredito Then
                    Bancolinea.Proceso = New modEntities.proceso("CREDITO BANCARIOS")
                Else
                    Bancolinea.Proceso = New modEntities.proceso("GASTOS BANCARIOS")
                End If

                Bancolinea.Proceso.fecha_operacion = BancoGasto.fechahora
                Bancolinea.Proceso.observacion = Bancolinea.v_tipo_o_impuesto
                Bancolinea.proceso_id = Bancolinea.Proceso.Insert(getConn, gettrn)
                End If
                ' Set after the header save, so this also covers a header that was just inserted.
                Bancolinea.banco_gasto_id = .id

                If Bancolinea.EstadoFila = "D" Then

                    ' The log text takes credit or debit from the header's vEsCredito, not from
                    ' the esCredito argument.
                    Dim nLog As New modEntities.log("ELIMINACION GASTO BANCARIO", "banco_gasto_linea", Bancolinea.id,
                                                                               IIf(.vEsCredito, "Crédito", "Débito") & " en " & .Banco_sucursal_cuenta.v_Descripcion & " Detalle: " & Bancolinea.v_tipo_o_impuesto & " $" & Bancolinea.importe)
                    nLog.Insert(getConn, gettrn)
                    ' The line is removed first, then its journal rows, then the proceso.
                    Bancolinea.Delete(getConn, gettrn)

                    ' errores por el foreign key
                    For Each darDebaja In Bancolinea.Proceso.lst_libro_diario
                        darDebaja.Delete(getConn, gettrn)
                    Next
                    Bancolinea.Proceso.Delete(getConn, gettrn)

                Else
                    ' Any state other than "D" is saved through InsertUpdate.
                    Bancolinea.InsertUpdate(getConn, gettrn)
                End If

            Next

            ' ContableGastoBancario iterates BancoGasto.lstBancoGastoLinea again after this reset,
            ' so it posts whatever that property yields afterwards.
            .lstBancoGastoLinea = Nothing
            ContableGastoBancario(esCredito)
        End With

    End Sub

    ''' <summary>
    ''' Loops over currencies and, inside that, over lines. Each line posts a debit on its own
    ''' account, an optional zero row on the IVA credit account, and a bank-account row, as one
    ''' asiento per line per currency.
    ''' </summary>
    Private Sub ContableGastoBancario(Optional esCredito As Boolean = False)
        Dim auxLibroDiario As libro_diario

        Dim lstMoneda As New List(Of modEntities.moneda)
        lstMoneda.Add(New modEntities.moneda(1))

        ' Pesos (id 1) are always posted. A foreign-currency account adds a second pass, so an
        ' account in moneda 2 posts for currency 1 and then for currency 2.
        If BancoGasto.Banco_sucursal_cuenta.Cuenta.moneda_id <> 1 Then
            lstMoneda.Add(BancoGasto.Banco_sucursal_cuenta.Cuenta.Moneda)
        End If

        Dim lstLibroDiario As New List(Of libro_diario)

        For Each mon In lstMoneda
            For Each BGL As modEntities.banco_gasto_linea In BancoGasto.lstBancoGastoLinea

                ' In the account's own currency the line's importe is used, and in pesos its
                ' vImportePesosAdic. A peso account gets importe only. A moneda 2 account gets
                ' vImportePesosAdic on pass 1 and importe on pass 2.
                Dim auxImporte = IIf(mon.id = BancoGasto.Banco_sucursal_cuenta.Cuenta.moneda_id, BGL.importe,
                                     IIf(mon.id = 1, BGL.vImportePesosAdic, mon.CotizarDePeso(BGL.vImportePesosAdic)))

                auxLibroDiario = New libro_diario
                With auxLibroDiario
                    .cuenta_id = BGL.vCuenta.id
                    ' The cost centre is used as the entity when one is set; otherwise the session
                    ' branch's entity is used.
                    If BGL.centro_costo_id > 0 Then
                        .entidad_id = BGL.centro_costo_id
                    Else
                        .entidad_id = modEntities.ClsVariablesSesion.Instancia.Sucursal.entidad_id
                    End If
                    ' A credit flips both sides. With importe 100 this row gets debe -100, and the
                    ' bank row gets haber -100.
                    .debe = auxImporte * IIf(esCredito, -1, 1)
                    .haber = 0
                    .proceso_id = BGL.proceso_id
                    .vencimiento = BancoGasto.fechahora
                    .cuota = 1
                    .cuotas = 1
                    .conciliado = True
                    .sucursal_id = modEntities.ClsVariablesSesion.Instancia.Sucursal.id
                    .moneda_id = mon.id
                End With
                lstLibroDiario.Add(auxLibroDiario)

                ' A line with no tax gets an extra row cloned from its debit row. The clone has
                ' debe 0 and uses the account of the first tax with grupo IVA and tipo CREDITO. It
                ' is skipped when no such tax exists.
                If BGL.impuesto_id = 0 Then

                    Dim laCuentaIva = modEntities.ClsEnumerados.Instancia.lst_impuesto.Find(
                    Function(x) x.grupo = "IVA" And x.tipo = "CREDITO")

                    If laCuentaIva IsNot Nothing Then
                        Dim lIva As libro_diario = auxLibroDiario.Clone
                        lIva.debe = 0
                        lIva.cuenta_id = laCuentaIva.cuenta_id
                        lstLibroDiario.Add(lIva)
                    End If
                End If

                auxLibroDiario = New libro_diario
                With auxLibroDiario
                    ' The counter row goes to the bank account's ledger account, with the branch
                    ' bank's entity.
                    .cuenta_id = BancoGasto.Banco_sucursal_cuenta.cuenta_id
                    .entidad_id = BancoGasto.Banco_sucursal_cuenta.Banco_sucursal.Entidad.id
                    .debe = 0
                    .haber = auxImporte * IIf(esCredito, -1, 1)
                    .proceso_id = BGL.proceso_id
                    .vencimiento = BancoGasto.fechahora
                    .cuota = 1
                    .cuotas = 1
                    .conciliado = True
                    .sucursal_id = modEntities.ClsVariablesSesion.Instancia.Sucursal.id
                    .moneda_id = mon.id
                End With

                ' The bank row is added only with a non-zero amount, but the debit row above is
                ' always added.
                If auxLibroDiario.v_Importe() <> 0 Then
                    lstLibroDiario.Add(auxLibroDiario)
                End If

                libro_diario.AsientoContableTodo(lstLibroDiario, getConn, gettrn)
                ' Cleared so that the next line or currency starts a separate asiento.
                lstLibroDiario.Clear()
            Next
        Next

    End Sub

    ''' <summary>
    ''' Acts only on BancoGastoLinea. "U" rewrites the saved entries in place, and "D" removes the
    ''' line. Any other state does nothing.
    ''' </summary>
    Public Sub PersistirCambiosBancoLinea()
        With BancoGastoLinea

            If .EstadoFila = "U" Then

                ' Throws before any write when the line has no proceso, so there are no entries to
                ' adjust.
                If .proceso_id = 0 Then
                    Throw New Exception("El gasto no se puede modificar. Consulte con el administrador del sistema.")
                End If

                ' The stored copy is read before Update. It supplies the change list for the log
                ' and the old ledger account used to find the debit rows.
                Dim lineaGuardada As New banco_gasto_linea
                lineaGuardada.FillBybanco_gasto_linea(BancoGastoLinea.id, getConn)

                Dim dDiff As New ClsDiffObject(lineaGuardada, BancoGastoLinea)
                Dim nLog As New modEntities.log("MODIFICACION GASTO BANCARIO", "banco_gasto_linea", .id,
                                                                           IIf(.Banco_gasto.vEsCredito, "Crédito", "Débito") & " en " & .Banco_gasto.Banco_sucursal_cuenta.v_Descripcion & " Detalle: " & .v_tipo_o_impuesto & " $" & .importe & ". Cambios: " & dDiff.vDiferenciasEnLinea)

                nLog.Insert(getConn, gettrn)

                .Update(getConn, gettrn)

                For Each ld In .Proceso.lst_libro_diario
                    ' Same currency rule as in ContableGastoBancario: importe in the account's
                    ' currency, vImportePesosAdic in pesos.
                    Dim nuevo_importe = IIf(ld.moneda_id = .Banco_gasto.Banco_sucursal_cuenta.Cuenta.moneda_id, .importe,
                    IIf(ld.moneda_id = 1, .vImportePesosAdic, ld.Moneda.CotizarDePeso(.vImportePesosAdic)))

                    ' Only a side already holding an amount is rewritten, keeping its sign (a credit's
                    ' entries are negative). Rows with both sides zero keep them.
                    If ld.debe <> 0 Then
                        ld.debe = nuevo_importe * Math.Sign(ld.debe)
                    ElseIf ld.haber <> 0 Then
                        ld.haber = nuevo_importe * Math.Sign(ld.haber)
                    End If

                    ' Only rows on the old line account are moved to the new gasto_tipo or
                    ' impuesto account and given the new entity. Bank and IVA rows keep their
                    ' accounts.
                    If ld.cuenta_id = lineaGuardada.vCuenta.id Then

                        If .gasto_tipo_id > 0 Then
                            ld.cuenta_id = .Gasto_tipo.cuenta_id
                        ElseIf .impuesto_id > 0 Then
                            ld.cuenta_id = .Impuesto.cuenta_id
                        End If

                        If .centro_costo_id > 0 Then
                            ld.entidad_id = .centro_costo_id
                        Else
                            ld.entidad_id = modEntities.ClsVariablesSesion.Instancia.Sucursal.entidad_id
                        End If

                    End If

                Next
                ' The rewritten existing rows are posted again under the same proceso.
                libro_diario.AsientoContableTodo(.Proceso.lst_libro_diario, True, True, getConn, gettrn)

            ElseIf .EstadoFila = "D" Then

                ' Same guard as for edits: a line without a proceso cannot be removed here.
                If .proceso_id = 0 Then
                    Throw New Exception("El gasto no se puede eliminar. Consulte con el administrador del sistema.")
                End If

                Dim nLog As New modEntities.log("ELIMINACION GASTO BANCARIO", "banco_gasto_linea", .id,
                                                                           IIf(.Banco_gasto.vEsCredito, "Crédito", "Débito") & " en " & .Banco_gasto.Banco_sucursal_cuenta.v_Descripcion & " Detalle: " & .v_tipo_o_impuesto & " $" & .importe)
                nLog.Insert(getConn, gettrn)

                ' Same order as in PersistirGastoBancario: line, then journal rows, then proceso.
                .Delete(getConn, gettrn)

                ' errores por el foreign key
                For Each darDebaja In .Proceso.lst_libro_diario
                    darDebaja.Delete(getConn, gettrn)
                Next
                .Proceso.Delete(getConn, gettrn)
                ' The Count check reads the list after this reset. The header is deleted when no
                ' lines remain, so it is never left empty.
                .Banco_gasto.lstBancoGastoLinea = Nothing

                If .Banco_gasto.lstBancoGastoLinea.Count = 0 Then
                    .Banco_gasto.Delete(getConn, gettrn)
                End If

            End If
        End With
    End Sub

End Class
