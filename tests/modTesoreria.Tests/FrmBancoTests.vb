Imports modEntities
Imports Xunit

''' <summary>Banks, their branches (DlgBanco_Sucursal, FrmBanco_Sucursal) and the branches' accounts (FrmBancoSucursalCuenta).</summary>
Public Class FrmBancoTests
    Inherits Base

    Private Shared Function Unico(texto As String) As String
        ' Appends the clock's ticks reduced to at most eight digits, so repeated runs create new
        ' names instead of colliding with rows left by earlier runs.
        Return texto & " " & DateTime.Now.Ticks Mod 100000000
    End Function

    Private Function NuevoBanco(nombre As String) As banco
        Dim b As New banco With {.nombre = nombre, .orden = 1, .nro_banco = 7}
        b.Insert(Sesion.getConn, Nothing)
        ' The enumeration cache is reset so no bank list loaded before this insert is reused.
        ClsEnumerados.Instancia.lst_Banco = Nothing
        Return b
    End Function

    ''' <summary>A saved branch of the bank with one savings account on BANCOS CUENTA CORRIENTE.</summary>
    Private Function NuevaSucursal(b As banco, numero As String, Optional nroCuenta As String = "CA-1") As banco_sucursal
        ' The branch's entity is saved first because banco_sucursal stores that entity id in
        ' banco_sucursal_id, and the account below links to the entity id, not to
        ' banco_sucursal.id.
        Dim ent As New entidad With {.apellido = "SUCURSAL " & numero}
        ent.Insert(Sesion.getConn, Nothing)
        Dim bs As New banco_sucursal With {.banco_id = b.id, .banco_sucursal_id = ent.id, .numero = numero}
        bs.Insert(Sesion.getConn, Nothing)
        Dim c As New banco_sucursal_cuenta With {.banco_sucursal_id = ent.id, .numero = nroCuenta, .tipo = "CAJA DE AHORRO", .empresa_id = 1, .cuenta_id = 11102}
        c.Insert(Sesion.getConn, Nothing)
        ' The bank's branch list is reset so it no longer holds what was loaded before this branch
        ' existed.
        b.lst_BancoSucursal = Nothing
        Return bs
    End Function

    ''' <summary>Fills FrmBancoSucursalCuenta (number, type, accounting account), then whatever más does, then Aceptar.</summary>
    Private Shared Function CargarCuenta(numero As String, tipo As String, Optional mas As Action(Of FrmBancoSucursalCuenta) = Nothing) As Action(Of Form)
        ' Returned as a dialog handler: it runs once FrmBancoSucursalCuenta is shown, picks the
        ' accounting account through a nested search dialog, and applies the extra steps before
        ' Aceptar so they are part of what gets validated.
        Return Sub(f)
                   Dim frm = CType(f, FrmBancoSucursalCuenta)
                   frm.txtNro.Text = numero
                   frm.cbxTipo.SelectedItem = tipo
                   Using New Dialogos(ElegirFila("BANCOS CUENTA CORRIENTE"))
                       frm.btnBuscarCuenta.PerformClick()
                   End Using
                   If mas IsNot Nothing Then mas(frm)
                   frm.btnAceptar.PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Adds one agreement for the given date range; interest 5, excess tope 1000 and excess
    ''' interest 8 are fixed, so only the tope and dates vary between calls.
    ''' </summary>
    Private Shared Sub Acuerdo(frm As FrmBancoSucursalCuenta, tope As String, desde As Date, hasta As Date)
        frm.txtMonto.Text = tope
        frm.txtInteres.Text = "5"
        frm.txtTopeExcedente.Text = "1000"
        frm.txtInteresExcedente.Text = "8"
        frm.dtpDesde.Value = desde
        frm.dtpHasta.Value = hasta
        frm.btnAgregarAcuerdo.PerformClick()
    End Sub

    <Fact>
    Public Sub AgregarModificarYBuscarBancos()
        Dim nombre = Unico("BANCO PRUEBA")
        Dim frm = Dialogos.Abrir(New FrmBanco(Sesion))
        frm.btnAgregar.PerformClick()
        frm.txtNombre.Text = nombre
        frm.txtNroBanco.Text = "285"
        frm.nudOrden.Value = 3
        frm.btnGuardar.PerformClick()
        ' CInt fails if the saved row does not match name, number 285 and order 3, so this both
        ' finds the id and checks the stored fields.
        Dim id = CInt(Valor("SELECT id FROM banco WHERE nombre = @p0 AND nro_banco = 285 AND orden = 3", nombre))

        IrAUltimaFila(frm.dgvBanco)
        ' The search uses the lower-cased name and still expects exactly one row, so the search
        ' must not depend on letter case.
        frm.txtNombreBus.Text = nombre.ToLower
        frm.ToolStripButton1.PerformClick()
        Assert.Equal(1, frm.dgvBanco.Rows.Count)
        Assert.Equal("285", CStr(frm.dgvBanco.Rows(0).Cells(0).FormattedValue))

        frm.btnModificar.PerformClick()
        frm.txtNombre.Text = nombre & " SA"
        ' A non-numeric bank number is accepted on save and stored as 0, which the query below
        ' requires.
        frm.txtNroBanco.Text = "X"
        frm.btnGuardar.PerformClick()
        Assert.Equal(nombre & " SA", Valor("SELECT nombre FROM banco WHERE id = @p0 AND nro_banco = 0", id))
        frm.Close()
    End Sub

    <Fact>
    Public Sub UnBancoSinNombreNoSeGuarda()
        Dim frm = Dialogos.Abrir(New FrmBanco(Sesion))
        Dim antes = CInt(Valor("SELECT COUNT(*) FROM banco"))
        frm.btnAgregar.PerformClick()
        frm.txtNroBanco.Text = "12"
        frm.btnGuardar.PerformClick()
        ' The save is refused with an error on the name field and the bank count stays the same.
        Assert.Equal("Indique el nombre", frm.erpError.GetError(frm.txtNombre))
        Assert.Equal(antes, CInt(Valor("SELECT COUNT(*) FROM banco")))
        frm.Close()
    End Sub

    <Fact>
    Public Sub SucursalesNuevaConCuentaYAcuerdosDesdeElBanco()
        Dim b = NuevoBanco(Unico("BANCO SUC"))
        Dim frm = Dialogos.Abrir(New FrmBanco(Sesion))
        frm.txtNombreBus.Text = b.nombre
        frm.ToolStripButton1.PerformClick()
        Dim hoy = ClsMain.FechaHoy
        ' The branch list, then a new branch with one checking account and two agreements, saved.
        Dim nueva As Action(Of Form) =
            Sub(f)
                ' Runs inside the new-branch form: fills the entity data, adds one checking
                ' account with two agreements, and saves.
                Dim suc = CType(f, FrmBanco_Sucursal)
                suc.txtApellido.Text = "SUCURSAL CENTRO"
                suc.txtNroDocumento.Text = "30500010912"
                suc.txtTelefono.Text = "011-4444-5555"
                suc.txtNumero.Text = "45"
                Using New Dialogos(CargarCuenta("0045-998877/1", "CUENTA CORRIENTE",
                                                Sub(c)
                                                    ' The two ranges, today to one month and two to
                                                    ' three months, do not overlap, so both agreements
                                                    ' are kept; their topes sum to 130000.
                                                    Acuerdo(c, "50000", hoy, hoy.AddMonths(1))
                                                    Acuerdo(c, "80000", hoy.AddMonths(2), hoy.AddMonths(3))
                                                End Sub))
                    suc.btnAgregarCuenta.PerformClick()
                End Using
                Assert.Equal(1, suc.dgvCuenta.Rows.Count)
                Using d As New Dialogos(DialogResult.Yes, DialogResult.OK)
                    suc.BtnGuardar.PerformClick()
                    Assert.Equal("La operacion se ejecuto correctamente", d.Mensajes.Last())
                End Using
            End Sub
        Dim lista As Action(Of Form) =
            Sub(f)
                ' Runs inside the branch list: a new bank has no branches, and after adding one
                ' the list must show it by name in column 1.
                Dim dlg = CType(f, DlgBanco_Sucursal)
                Assert.Equal(0, dlg.dgvSucursales.Rows.Count)
                ' The handlers nest: the list dialog opens the branch form, which opens the
                ' account form, which opens the account search.
                Using New Dialogos(nueva)
                    dlg.btnAgregar.PerformClick()
                End Using
                Assert.Equal(1, dlg.dgvSucursales.Rows.Count)
                Assert.Equal("SUCURSAL CENTRO", CStr(dlg.dgvSucursales.Rows(0).Cells(1).Value))
                dlg.btnCerrar.PerformClick()
            End Sub
        Using New Dialogos(lista)
            frm.btnSucursales.PerformClick()
        End Using
        frm.Close()

        ' The branch is found by bank and number; its banco_sucursal_id is the entity id used in
        ' the checks that follow.
        Dim entidadId = CInt(Valor("SELECT banco_sucursal_id FROM banco_sucursal WHERE banco_id = @p0 AND numero = '45'", b.id))
        Assert.Equal("SUCURSAL CENTRO", Valor("SELECT apellido FROM entidad WHERE id = @p0 AND nro_documento = 30500010912", entidadId))
        Assert.Equal("011-4444-5555", Valor("SELECT numero FROM telefono WHERE entidad_id = @p0", entidadId))
        Dim cuentaId = CInt(Valor("SELECT id FROM banco_sucursal_cuenta WHERE banco_sucursal_id = @p0 AND numero = '0045-998877/1' AND tipo = 'CUENTA CORRIENTE' AND cuenta_id = 11102 AND empresa_id = 1", entidadId))
        ' 50000 plus 80000 gives 130000, proving both agreements were saved against the new
        ' account.
        Assert.Equal(130000D, CDec(Valor("SELECT SUM(tope) FROM banco_cuenta_acuerdo WHERE banco_sucursal_cuenta_id = @p0", cuentaId)))
    End Sub

    <Fact>
    Public Sub UnNumeroDeSucursalRepetidoNoSeGuarda()
        Dim b = NuevoBanco(Unico("BANCO REP"))
        ' Branch number 10 already exists for this bank, so a second branch with number 10 must be
        ' refused.
        NuevaSucursal(b, "10")
        Dim antes = CInt(Valor("SELECT COUNT(*) FROM banco_sucursal WHERE banco_id = @p0", b.id))
        Dim frm = Dialogos.Abrir(New FrmBanco_Sucursal(b))
        frm.txtApellido.Text = "OTRA SUCURSAL"
        frm.txtNumero.Text = "10"
        Using New Dialogos(DialogResult.Yes)
            frm.BtnGuardar.PerformClick()
        End Using
        ' The refusal is shown on the number field and the bank's branch count is unchanged.
        Assert.Equal("Ya existe el número de sucursal", frm.erpError.GetError(frm.txtNumero))
        Assert.Equal(antes, CInt(Valor("SELECT COUNT(*) FROM banco_sucursal WHERE banco_id = @p0", b.id)))
        frm.Close()
    End Sub

    <Fact>
    Public Sub ModificarSucursalBajaYEliminarCuentas()
        Dim b = NuevoBanco(Unico("BANCO MOD"))
        Dim bs = NuevaSucursal(b, "20")
        ' A second account on the same entity gives the branch two rows, so one can be removed and
        ' the other dropped.
        Dim otra As New banco_sucursal_cuenta With {.banco_sucursal_id = bs.banco_sucursal_id, .numero = "CC-9", .tipo = "CUENTA CORRIENTE", .empresa_id = 1, .cuenta_id = 11102}
        otra.Insert(Sesion.getConn, Nothing)
        ' The branch's account list is reset so the form loads both accounts from the database.
        bs.lst_BancoSucursalCuenta = Nothing
        Dim frm = Dialogos.Abrir(New FrmBanco_Sucursal(bs))
        Assert.Equal("SUCURSAL 20", frm.txtApellido.Text)
        Assert.Equal(2, frm.dgvCuenta.Rows.Count)

        ' Removal of the first account, baja of the other, a new number on the branch.
        frm.dgvCuenta.CurrentCell = frm.dgvCuenta.Rows(0).Cells(0)
        Using New Dialogos(DialogResult.Yes)
            frm.btnEliminarCuenta.PerformClick()
        End Using
        Assert.Equal(1, frm.dgvCuenta.Rows.Count)
        frm.dgvCuenta.CurrentCell = frm.dgvCuenta.Rows(0).Cells(0)
        Using New Dialogos(DialogResult.Yes)
            frm.btnBajaCuenta.PerformClick()
        End Using
        frm.txtNumero.Text = "21"
        Using New Dialogos(DialogResult.Yes, DialogResult.OK)
            frm.BtnGuardar.PerformClick()
        End Using
        Assert.Equal("21", Valor("SELECT numero FROM banco_sucursal WHERE id = @p0", bs.id))
        ' A dropped account keeps its row with a baja date other than 1/1/1900, which the check
        ' treats as the not-dropped value.
        Assert.NotEqual(#1/1/1900#, CDate(Valor("SELECT baja FROM banco_sucursal_cuenta WHERE id = @p0", otra.id)))
        ' The removed CA-1 account must be gone from the database after the save.
        Assert.Null(Valor("SELECT id FROM banco_sucursal_cuenta WHERE banco_sucursal_id = @p0 AND numero = 'CA-1'", bs.banco_sucursal_id))
    End Sub

    <Fact>
    Public Sub UnaCuentaConPagosEnSusPlasticosNoSeElimina()
        Dim b = NuevoBanco(Unico("BANCO TJ"))
        Dim bs = NuevaSucursal(b, "30")
        Dim cuenta = bs.lst_BancoSucursalCuenta.Single()
        Dim p As New tarjeta_plastico With {.banco_sucursal_cuenta_id = cuenta.id, .nro = "4509"}
        p.Insert(Sesion.getConn, Nothing)
        ' A payment row tied to the account's card plastic is what blocks removal of the account.
        Valor("INSERT INTO pago_prov_cuenta (banco_sucursal_cuenta_id, tarjeta_plastico_id) VALUES (@p0, @p1)", cuenta.id, p.id)
        bs.lst_BancoSucursalCuenta = Nothing
        Dim frm = Dialogos.Abrir(New FrmBanco_Sucursal(bs))
        Using d As New Dialogos(DialogResult.OK)
            frm.btnEliminarCuenta.PerformClick()
            ' Exactly one message is shown and answered OK; the account stays in the grid.
            Assert.Equal("No se puede eliminar la cuenta porque existen pagos asociados a sus plásticos.", d.Mensajes.Single())
        End Using
        Assert.Equal(1, frm.dgvCuenta.Rows.Count)
        frm.Close()
    End Sub

    <Fact>
    Public Sub CuentaTarjetaConDiaDeCierreYPlasticos()
        Dim b = NuevoBanco(Unico("BANCO CT"))
        Dim bs = NuevaSucursal(b, "40")
        Dim tarjeta As New tarjeta With {.nombre = Unico("TARJETA"), .activo = True}
        tarjeta.Insert(Sesion.getConn, Nothing)
        ' The card cache is reset so the account form's card list includes the card just inserted.
        ClsEnumerados.Instancia.lst_tarjeta = Nothing
        Dim frm = Dialogos.Abrir(New FrmBanco_Sucursal(bs))
        Using New Dialogos(CargarCuenta("TC-1", "CUENTA TARJETA",
                                        Sub(c)
                                            ' For the card account type the lower panel with card
                                            ' fields must be expanded.
                                            Assert.False(c.spcAbajo.Panel1Collapsed)
                                            c.cbxTarjeta.SelectedValue = tarjeta.id
                                            c.nudDiaCierre.Value = 25
                                            ' The first control in the plastics panel holds the
                                            ' text box and Agregar button used to add a plastic
                                            ' number.
                                            Dim tp = c.pnlPlasticos.Controls(0)
                                            Buscar(Of TextBox)(tp, Nothing).Text = "4509-1111"
                                            Buscar(Of Button)(tp, "Agregar").PerformClick()
                                        End Sub))
            frm.btnAgregarCuenta.PerformClick()
        End Using
        Using New Dialogos(DialogResult.Yes, DialogResult.OK)
            frm.BtnGuardar.PerformClick()
        End Using
        Dim id = CInt(Valor("SELECT id FROM banco_sucursal_cuenta WHERE banco_sucursal_id = @p0 AND numero = 'TC-1' AND tipo = 'CUENTA TARJETA' AND tarjeta_id = @p1", bs.banco_sucursal_id, tarjeta.id))
        ' The closing day 25 is read back through vDiaCierreAdic on the saved account.
        Assert.Equal(25, banco_sucursal_cuenta.FillById(id, Sesion.getConn).vDiaCierreAdic)
        Assert.Equal("4509-1111", Valor("SELECT nro FROM tarjeta_plastico WHERE banco_sucursal_cuenta_id = @p0", id))
    End Sub

    <Fact>
    Public Sub CuentaRepetidaOAcuerdosSuperpuestosSeRechazan()
        Dim b = NuevoBanco(Unico("BANCO AC"))
        Dim bs = NuevaSucursal(b, "50", "CA-77")
        Dim frm = Dialogos.Abrir(New FrmBancoSucursalCuenta(bs))
        Dim hoy = ClsMain.FechaHoy
        Acuerdo(frm, "50000", hoy, hoy.AddMonths(2))
        ' The second range starts one month in, inside the first range's two months, so it is
        ' refused on dtpHasta and only one agreement row remains.
        Acuerdo(frm, "60000", hoy.AddMonths(1), hoy.AddMonths(3))
        Assert.StartsWith("El rango de fechas se superpone", frm.erpError.GetError(frm.dtpHasta))
        Assert.Equal(1, frm.dgvAcuerdos.Rows.Count)

        ' CA-77 with CAJA DE AHORRO repeats the account created for this branch, so Aceptar must
        ' fail.
        frm.txtNro.Text = "CA-77"
        frm.cbxTipo.SelectedItem = "CAJA DE AHORRO"
        Using New Dialogos(ElegirFila("BANCOS CUENTA CORRIENTE"))
            frm.btnBuscarCuenta.PerformClick()
        End Using
        frm.btnAceptar.PerformClick()
        Assert.Equal("Ya existe una cuenta el mismo número y tipo", frm.erpError.GetError(frm.txtNro))
        ' DialogResult stays None, meaning the form did not close on Aceptar.
        Assert.Equal(DialogResult.None, frm.DialogResult)
        frm.Close()
    End Sub
End Class
