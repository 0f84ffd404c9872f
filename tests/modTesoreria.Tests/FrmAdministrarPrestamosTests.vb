Imports modEntities
Imports Xunit

Public Class FrmAdministrarPrestamosTests
    Inherits Base

    ''' <summary>
    ''' Inserts an entidad with only its apellido and returns what Insert returns; the tests find it
    ''' later by that name in the search dialog.
    ''' </summary>
    Private Shared Function NuevaEntidad(apellido As String) As Integer
        Dim e As New entidad With {.apellido = apellido}
        Return e.Insert(ClsMain.Conexion(), Nothing)
    End Function

    ''' <summary>A branch of another company (its entidad too), for internal loans.</summary>
    Private Shared Function NuevaSucursalOtraEmpresa(nombre As String) As sucursal
        Dim emp As New empresa With {.razonsocial = "OTRA EMPRESA " & nombre}
        emp.Insert(ClsMain.Conexion(), Nothing)
        Dim ent As New entidad With {.apellido = nombre}
        ent.Insert(ClsMain.Conexion(), Nothing)
        Dim suc As New sucursal With {.nombre = nombre, .empresa_id = emp.id, .entidad_id = ent.id, .nro = 9}
        suc.Insert(ClsMain.Conexion(), Nothing)
        ClsEnumerados.Instancia.lst_Sucursal = Nothing
        ClsEnumerados.Instancia.lst_SucursalActivas = Nothing
        Return suc
    End Function

    ''' <summary>
    ''' Searches the whole control tree by name; Single fails the test when the name is missing or
    ''' repeated.
    ''' </summary>
    Private Shared Function Campo(frm As Form, nombre As String) As Control
        Return frm.Controls.Find(nombre, True).Single()
    End Function

    ''' <summary>Clicks the Solicitados link (a LinkLabel has no PerformClick).</summary>
    Private Shared Sub VerSolicitados(adm As FrmAdministrarPrestamos)
        ' Calls the private handler by reflection with the link label as sender and Nothing as
        ' event args, so the handler is reached without a real click.
        adm.GetType().GetMethod("lkl_LinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(adm, {adm.lklSolicitados, Nothing})
    End Sub

    ''' <summary>
    ''' Chooses the first forma_pago whose tipo matches; First throws when none does, which fails
    ''' the test.
    ''' </summary>
    Private Shared Sub AgregarLinea(frm As FrmPrestamo, tipo As String, importe As String)
        frm.cbxFormaPago.SelectedItem = frm.cbxFormaPago.Items.Cast(Of forma_pago).First(Function(f) f.tipo = tipo)
        frm.txtImporte.Text = importe
        frm.btnAgregarLinea.PerformClick()
    End Sub

    ''' <summary>Debe and haber of each account of a proceso (cuenta, debe, haber, lines).</summary>
    Private Shared Function Asiento(proceso_id As Integer) As List(Of Tuple(Of Integer, Decimal, Decimal, Integer))
        ' Groups the proceso's journal lines by account into (account, total debe, total haber,
        ' line count), so assertions compare per-account totals whatever the split; e.g. three
        ' instalment lines summing 1200 on one account become one tuple with 1200 and count 3.
        Dim lst As New List(Of Tuple(Of Integer, Decimal, Decimal, Integer))
        For Each l In libro_diario.FillListByProcesoIds(New List(Of Integer) From {proceso_id}, ClsMain.Conexion()).GroupBy(Function(x) x.cuenta_id)
            lst.Add(Tuple.Create(l.Key, l.Sum(Function(x) x.debe), l.Sum(Function(x) x.haber), l.Count))
        Next
        Return lst
    End Function

    Private Shared Sub Balancea(proceso_id As Integer)
        ' The entry balances when total debe equals total haber over all lines of the proceso.
        Assert.Equal(CDec(Valor("SELECT SUM(debe) FROM libro_diario WHERE proceso_id = @p0", proceso_id)),
                     CDec(Valor("SELECT SUM(haber) FROM libro_diario WHERE proceso_id = @p0", proceso_id)))
    End Sub

    <Fact>
    Public Sub OtorgarAUnaEntidadConCuotasEInteres()
        NuevaEntidad("PRESTATARIO OTORGADO")
        ' A third-party cheque of 200 in cartera, chosen later by its number T-7001.
        Dim chq = FrmTransferenciaTests.ChequeEnCartera("T-7001", 200)
        Dim adm = Dialogos.Abrir(New FrmAdministrarPrestamos(Sesion))
        Using dlg As New Dialogos(New Action(Of Form)(
            Sub(f)
                Dim frm = CType(f, FrmPrestamo)
                ' Registered inside the FrmPrestamo handler, these answers serve the prompts that
                ' form raises: the entity search, the cheque choice, the Yes confirmation and the
                ' final OK, in that order.
                Using dlg2 As New Dialogos(ElegirFila("PRESTATARIO OTORGADO"), FrmTransferenciaTests.ElegirCheque("T-7001"), DialogResult.Yes, DialogResult.OK)
                    frm.btnBuscarEntidad.PerformClick()
                    frm.txtNroPrestamo.Text = "OT-1"
                    frm.dtpVencimiento.Value = ClsMain.FechaHoy.AddMonths(1)
                    frm.nudCuotas.Value = 3
                    ' 10 percent interest on 1200 gives the 120 asserted below on 11412 and on
                    ' 41101.
                    frm.txtInteres.Text = "10"
                    AgregarLinea(frm, "EFECTIVO", "1000")
                    ' granting, CHEQUE TERCERO picks a cheque in cartera; its amount makes the line
                    frm.cbxFormaPago.SelectedItem = frm.cbxFormaPago.Items.Cast(Of forma_pago).First(Function(x) x.tipo = "CHEQUE TERCERO")
                    Assert.Equal(2, frm.dgvLineas.Rows.Count)
                    ' Two lines: 1000 cash plus the 200 cheque make 1200.
                    Assert.Equal(CDec(1200), CDec(frm.lblTotal.Text))
                    frm.btnConfirmar.PerformClick()
                    Assert.Contains("El préstamo se ha guardado con éxito.", dlg2.Mensajes)
                End Using
            End Sub))
            adm.btnOtorgarPrestamo.PerformClick()
        End Using

        Dim p = prestamo.FillList(ClsMain.Conexion()).Last(Function(x) x.nro_prestamo = "OT-1")
        ' A granted loan has no received process, so proceso_recibido_id stays 0.
        Assert.Equal("OTORGADO", p.tipo)
        Assert.Equal(3, p.cuotas)
        Assert.Equal(2, p.lst_PrestamoLinea.Count)
        Assert.Equal("PRESTATARIO OTORGADO", p.Entidad.AyN)
        Assert.Equal(0, p.proceso_recibido_id)
        Balancea(p.proceso_id)
        Dim a = Asiento(p.proceso_id)
        ' the receivable split in 3 instalments, the interest too, against cash and interest earned
        Assert.Contains(Tuple.Create(11411, CDec(1200), CDec(0), 3), a)
        Assert.Contains(Tuple.Create(11412, CDec(120), CDec(0), 3), a)
        Assert.Contains(Tuple.Create(41101, CDec(0), CDec(120), 1), a)
        ' 11101 takes the 1000 of the EFECTIVO line and 11104 the 200 of the cheque, both on
        ' haber, balancing the 1200 plus 120 on debe against the 120 of interest on haber.
        Assert.Contains(Tuple.Create(11101, CDec(0), CDec(1000), 1), a)
        Assert.Contains(Tuple.Create(11104, CDec(0), CDec(200), 1), a)
        ' the cheque left the branch to the borrower
        chq.lstChequeMovimiento = Nothing
        Assert.Equal("EGRESO", chq.vUltimoMovimiento.Movimiento_estado.nombre)
        Assert.Equal(p.entidad_id, chq.vUltimoMovimiento.entidad_id)
        Assert.False(chq.vEnCartera)
        ' Three distinct due dates on 11411, one per instalment.
        Assert.Equal(CLng(3), Valor("SELECT COUNT(DISTINCT vencimiento) FROM libro_diario WHERE proceso_id = @p0 AND cuenta_id = 11411", p.proceso_id))
        ' the grid lists it
        Assert.True(adm.dgvPrestamos.Rows.Cast(Of DataGridViewRow).Any(Function(r) CStr(r.Cells(adm.conNroPrestamo.Index).Value) = "OT-1"))
        adm.Close()
    End Sub

    <Fact>
    Public Sub SolicitarConChequeDeTerceroNuevo()
        NuevaEntidad("PRESTAMISTA SOLICITADO")
        Dim adm = Dialogos.Abrir(New FrmAdministrarPrestamos(Sesion))
        ' The list is switched to requested loans before Solicitar is used.
        VerSolicitados(adm)
        Using dlg As New Dialogos(New Action(Of Form)(
            Sub(f)
                Dim frm = CType(f, FrmPrestamo)
                Using dlg2 As New Dialogos(ElegirFila("PRESTAMISTA SOLICITADO"),
                                          New Action(Of Form)(Sub(fc)
                                              ' The cheque-entry form's fields are reached by name
                                              ' through Campo and filled before Aceptar.
                                              Campo(fc, "txtImporte").Text = "500"
                                              Campo(fc, "txtNroCheque").Text = "777001"
                                              Campo(fc, "txtBanco").Text = "BANCO NACION"
                                              Campo(fc, "txtTitular").Text = "PRESTAMISTA SOLICITADO"
                                              Buscar(Of Button)(fc, "Aceptar").PerformClick()
                                          End Sub), DialogResult.Yes, DialogResult.OK)
                    frm.btnBuscarEntidad.PerformClick()
                    frm.txtNroPrestamo.Text = "SO-1"
                    frm.dtpVencimiento.Value = ClsMain.FechaHoy.AddMonths(2)
                    frm.nudCuotas.Value = 2
                    AgregarLinea(frm, "EFECTIVO", "300")
                    ' a line in dollars makes a second currency pass
                    frm.cbxFormaPago.SelectedItem = frm.cbxFormaPago.Items.Cast(Of forma_pago).First(Function(x) x.nombre = "DOLARES")
                    frm.txtImporte.Text = "10"
                    frm.btnAgregarLinea.PerformClick()
                    ' choosing CHEQUE TERCERO opens the entry of a new cheque, and its amount makes the line
                    frm.cbxFormaPago.SelectedItem = frm.cbxFormaPago.Items.Cast(Of forma_pago).First(Function(x) x.tipo = "CHEQUE TERCERO")
                    ' Three lines: 300 cash, 10 dollars and the new cheque.
                    Assert.Equal(3, frm.dgvLineas.Rows.Count)
                    frm.btnConfirmar.PerformClick()
                    Assert.Contains("El préstamo se ha guardado con éxito.", dlg2.Mensajes)
                End Using
            End Sub))
            adm.btnSolicitarPrestamo.PerformClick()
        End Using

        Dim p = prestamo.FillList(ClsMain.Conexion()).Last(Function(x) x.nro_prestamo = "SO-1")
        Assert.Equal("SOLICITADO", p.tipo)
        ' a requested loan is received when saved
        Assert.Equal(p.proceso_id, p.proceso_recibido_id)
        Balancea(p.proceso_id)
        Dim a = Asiento(p.proceso_id)
        ' 21101 holds 800 on haber in 2 lines, the 300 cash plus the 500 cheque that appear on
        ' debe.
        Assert.Contains(Tuple.Create(21101, CDec(0), CDec(800), 2), a)
        Assert.Contains(Tuple.Create(11101, CDec(300), CDec(0), 1), a)
        Assert.Contains(Tuple.Create(11104, CDec(500), CDec(0), 1), a)
        ' the cheque is saved once, with an INGRESO movement tied to its journal line
        Dim chq = cheque.FillList(ClsMain.Conexion()).Last(Function(c) c.nro_cheque = "777001")
        Assert.Equal("TERCERO", chq.pertenece)
        ' Single() proves the cheque got exactly one movement, so saving the loan did not record
        ' it twice.
        Dim mov = chq.lstChequeMovimiento.Single()
        Assert.Equal("INGRESO", mov.Movimiento_estado.nombre)
        Assert.Equal(p.id, mov.prestamo_id)
        Assert.Equal(11104, mov.LibroDiario.cuenta_id)
        ' listed green as received; it cannot be received again
        Dim fila = adm.dgvPrestamos.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(adm.conNroPrestamo.Index).Value) = "SO-1")
        Assert.Equal(Color.Green, fila.DefaultCellStyle.BackColor)
        ' With the received loan current, the menu's Opening disables Recibir for it.
        adm.dgvPrestamos.CurrentCell = fila.Cells(0)
        adm.cmsPrestamos.Show(adm.dgvPrestamos, New Point(5, 5))
        Assert.False(adm.btnRecibirPrestamo.Enabled)
        adm.cmsPrestamos.Close()
        adm.Close()
    End Sub

    ''' <summary>Grants loan nro to that branch: cash, and the cheque in cartera of that number when given.</summary>
    Private Shared Function OtorgarASucursal(suc As sucursal, nro As String, efectivo As String, Optional nroCheque As String = "") As prestamo
        ' Uses the singleton session, the one RecibirEn sets back to branch 1 afterwards.
        Dim adm = Dialogos.Abrir(New FrmAdministrarPrestamos(ClsVariablesSesion.Instancia))
        Using dlg As New Dialogos(New Action(Of Form)(
            Sub(f)
                Dim frm = CType(f, FrmPrestamo)
                ' Yes then OK close the save; when a cheque number is given, its chooser answer
                ' goes first because choosing CHEQUE TERCERO opens the chooser before the
                ' confirmation.
                Dim respuestas As New List(Of Object) From {DialogResult.Yes, DialogResult.OK}
                If nroCheque <> "" Then respuestas.Insert(0, FrmTransferenciaTests.ElegirCheque(nroCheque))
                Using dlg2 As New Dialogos(respuestas.ToArray())
                    ' Granting to a branch instead of an entity: the caller checks the loan's
                    ' entidad is the branch's entidad.
                    frm.rbtSucursal.Checked = True
                    frm.cbxSucursal.SelectedValue = suc.id
                    frm.txtNroPrestamo.Text = nro
                    frm.dtpVencimiento.Value = ClsMain.FechaHoy.AddMonths(1)
                    AgregarLinea(frm, "EFECTIVO", efectivo)
                    If nroCheque <> "" Then frm.cbxFormaPago.SelectedItem = frm.cbxFormaPago.Items.Cast(Of forma_pago).First(Function(x) x.tipo = "CHEQUE TERCERO")
                    frm.btnConfirmar.PerformClick()
                End Using
            End Sub))
            adm.btnOtorgarPrestamo.PerformClick()
        End Using
        adm.Close()
        Return prestamo.FillList(ClsMain.Conexion()).Last(Function(x) x.nro_prestamo = nro)
    End Function

    ''' <summary>The other branch lists loan nro among its requested loans and receives it.</summary>
    Private Shared Sub RecibirEn(suc As sucursal, nro As String)
        ' Starts a session in the other branch; the Finally returns to branch 1 even if an
        ' assertion fails, so later tests are not left in the other branch.
        Dim otra = ClsVariablesSesion.Iniciar(1, suc.id)
        Try
            Dim adm2 = Dialogos.Abrir(New FrmAdministrarPrestamos(otra))
            VerSolicitados(adm2)
            Dim fila = adm2.dgvPrestamos.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(adm2.conNroPrestamo.Index).Value) = nro)
            adm2.dgvPrestamos.CurrentCell = fila.Cells(0)
            adm2.cmsPrestamos.Show(adm2.dgvPrestamos, New Point(5, 5))
            ' The receiving branch must be offered Recibir for this loan.
            Assert.True(adm2.btnRecibirPrestamo.Enabled)
            adm2.cmsPrestamos.Close()
            Using dlg As New Dialogos(DialogResult.Yes, DialogResult.OK)
                adm2.btnRecibirPrestamo.PerformClick()
                Assert.Contains("Se ha recibido el préstamo.", dlg.Mensajes)
            End Using
            adm2.Close()
        Finally
            ClsVariablesSesion.Iniciar(1, 1)
        End Try
    End Sub

    <Fact>
    Public Sub OtorgarAOtraEmpresaYRecibirloAlla()
        Dim suc = NuevaSucursalOtraEmpresa("SUCURSAL AMIGA")
        Dim p = OtorgarASucursal(suc, "INT-1", "2500")
        Assert.Equal(suc.entidad_id, p.entidad_id)
        ' v_Interno is true for a loan granted to a branch of another company.
        Assert.True(p.v_Interno)
        Balancea(p.proceso_id)

        ' the other branch lists it among its requested loans and receives it into its register
        RecibirEn(suc, "INT-1")
        ' Refresh reloads the loan to see the proceso_recibido_id written when it was received.
        p.Refresh()
        ' Receiving creates a process of its own, different from the granting one.
        Assert.True(p.proceso_recibido_id > 0 AndAlso p.proceso_recibido_id <> p.proceso_id)
        Balancea(p.proceso_recibido_id)
        Dim a = Asiento(p.proceso_recibido_id)
        Assert.Contains(Tuple.Create(11101, CDec(2500), CDec(0), 1), a)
        Assert.Contains(Tuple.Create(21101, CDec(0), CDec(2500), 1), a)
        ' Both lines of the received entry are booked to the other branch.
        Assert.Equal(CLng(2), Valor("SELECT COUNT(*) FROM libro_diario WHERE proceso_id = @p0 AND sucursal_id = @p1", p.proceso_recibido_id, suc.id))
    End Sub

    <Fact>
    Public Sub RecibirUnPrestamoConChequeLoIngresaAlla()
        Dim suc = NuevaSucursalOtraEmpresa("SUCURSAL CHEQUE")
        Dim chq = FrmTransferenciaTests.ChequeEnCartera("T-7101", 400)
        Dim p = OtorgarASucursal(suc, "INT-2", "1000", "T-7101")
        RecibirEn(suc, "INT-2")
        p.Refresh()
        Balancea(p.proceso_recibido_id)
        Assert.Contains(Tuple.Create(11104, CDec(400), CDec(0), 1), Asiento(p.proceso_recibido_id))
        ' the cheque left in transit and came into the other branch, tied to the entry received
        chq.lstChequeMovimiento = Nothing
        ' Ordered by id, the movements read INGRESO, then TRASLADO when granted, then INGRESO when
        ' received in the other branch.
        Assert.Equal({"INGRESO", "TRASLADO", "INGRESO"}, chq.lstChequeMovimiento.OrderBy(Function(m) m.id).Select(Function(m) m.Movimiento_estado.nombre).ToArray())
        Assert.Equal(suc.id, chq.vUltimoMovimiento.sucursal_id)
        Assert.Equal(p.proceso_recibido_id, chq.vUltimoMovimiento.LibroDiario.proceso_id)
    End Sub

    ''' <summary>Two own-cheque lines, the first one looked at before the second: each keeps its cheque, and editing one reopens it on its dates.</summary>
    <Fact>
    Public Sub CadaLineaDeChequePropioConservaSuCheque()
        Dim frm = Dialogos.Abrir(New FrmPrestamo("OTORGADO", True))
        Dim vence = ClsMain.FechaHoy.AddDays(20)
        Dim propio = frm.cbxFormaPago.Items.Cast(Of forma_pago).First(Function(x) x.tipo = "CHEQUE PROPIO")
        ' Each pass selects CHEQUE PROPIO, which opens FrmCheque; the handler fills it with that
        ' pass's importe and the shared due date.
        For Each importe In {"300", "450"}
            Using New Dialogos(New Action(Of Form)(Sub(f)
                                                       Dim fc = CType(f, FrmCheque)
                                                       fc.txtImporte.Text = importe
                                                       fc.dtpVencimiento.Value = vence
                                                       fc.btnAceptar.PerformClick()
                                                   End Sub))
                frm.cbxFormaPago.SelectedItem = propio
            End Using
            ' Making the first row current between the two additions is the "looked at" step; the
            ' first visible cell is used because some of the row's cells are hidden.
            frm.dgvLineas.CurrentCell = frm.dgvLineas.Rows(0).Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
        Next
        ' Reads each row's bound line back; importes 300 and 450 in row order show neither line
        ' took the other's cheque.
        Dim cheques = frm.dgvLineas.Rows.Cast(Of DataGridViewRow).Select(Function(r) CType(r.DataBoundItem, prestamo_linea).v_ChequeMovimiento.Cheque).ToList()
        Assert.Equal({300D, 450D}, cheques.Select(Function(c) c.importe).ToArray())

        ' Opening and closing the menu runs its Opening for the current row before Modificar is
        ' clicked.
        frm.cmsLineas.Show(frm.dgvLineas, New Point(5, 5))
        frm.cmsLineas.Close()
        Dim abierto As Date
        Using New Dialogos(New Action(Of Form)(Sub(f)
                                                   abierto = CType(f, FrmCheque).dtpVencimiento.Value
                                                   CType(f, FrmCheque).btnAceptar.PerformClick()
                                               End Sub))
            frm.btnModificarLinea.PerformClick()
        End Using
        ' Modifying reopens FrmCheque on the line's own due date, and the first cheque keeps that
        ' date.
        Assert.Equal(vence, abierto.Date)
        Assert.Equal(vence, cheques(0).vencimiento.Date)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub QuitarSacaLaLineaElegida()
        Dim frm = Dialogos.Abrir(New FrmPrestamo("OTORGADO", True))
        AgregarLinea(frm, "EFECTIVO", "100")
        AgregarLinea(frm, "EFECTIVO", "250")
        ' the last line, then the only one left
        For Each total In {100, 0}
            ' The two lines total 350: removing the last one (250) leaves 100, then removing the
            ' only one left leaves 0.
            IrAUltimaFila(frm.dgvLineas)
            frm.cmsLineas.Show(frm.dgvLineas, New Point(5, 5))
            frm.cmsLineas.Close()
            frm.btnQuitarLinea.PerformClick()
            Assert.Equal(CDec(total), CDec(frm.lblTotal.Text))
        Next
        Assert.Equal(0, frm.dgvLineas.Rows.Count)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub SinEntidadNoSeGuarda()
        ' The loan count before the attempt, compared after it.
        Dim antes = CInt(Valor("SELECT COUNT(*) FROM prestamo"))
        Dim frm = Dialogos.Abrir(New FrmPrestamo("OTORGADO", True))
        frm.txtNroPrestamo.Text = "SIN-ENT"
        AgregarLinea(frm, "EFECTIVO", "100")
        frm.btnConfirmar.PerformClick()
        ' Confirming without an entity stops the save and sets this error on the entity search
        ' button; the loan count is unchanged.
        Assert.Equal("Indique la entidad", frm.ErrorProvider1.GetError(frm.btnBuscarEntidad))
        Assert.Equal(antes, CInt(Valor("SELECT COUNT(*) FROM prestamo")))
        frm.Dispose()
    End Sub
End Class
