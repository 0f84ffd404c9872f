' A Windows Forms dialog that lists a client's pending installments (libro_diario entries) loaded
' through a ClsCobranzas instance and returns the chosen ones. Every constructor stores its
' options through Init. Load configures the columns, builds the branch menu and calls
' btnBuscar_Click to fill bgsCuotas before binding it to dgvCuotas. Selection changes update
' totals, interest and invoice lines, and DataBindingComplete colors rows and fills the
' per-comprobante summary. Accepting puts a List(Of libro_diario) in Tag with DialogResult OK.
' Option Compare Text makes string "=" tests such as comp = ld.comprobante case-insensitive; it
' does not affect String.Contains.
Option Compare Text

Imports System.Windows.Forms
Imports modEntities
Imports modFunciones.FuncUtiles

Public Class DlgCuotasCliente

#Region "Variables de coblrnazas"

    ''' <summary>
    ''' Holds the client, the libro_diario blacklist and the loaded lists (lst_LibroDiario,
    ''' lst_LibroDiarioTodas, lstFactura) that every handler below reads.
    ''' </summary>
    Protected Cls As New ClsCobranzas

    ''' <summary>
    ''' Its DataSource is replaced by btnBuscar_Click and by the column header click; dgvCuotas
    ''' stays bound to this one object.
    ''' </summary>
    Private bgsCuotas As New BindingSource


#End Region


    ''' <summary>
    ''' Saved in Load before any row is styled, so DataBindingComplete can restore rows that are not
    ''' negative.
    ''' </summary>
    Private backColorCelda As Color
    Private selBackColCelda As Color
    'Propiedades
    Protected AgruparPorCuenta As Boolean = False
    ''' <summary>
    ''' When True, btnBuscar_Click returns at once, so a derived form must load and bind the data
    ''' itself.
    ''' </summary>
    Protected heredado As Boolean = False
    Protected marcarVencidas As Boolean = False
    Protected MostrarPorCuenta As Boolean = False
    ''' <summary>
    ''' Passed unchanged to CargarCuotas; it stays Nothing unless a constructor supplies it.
    ''' </summary>
    Protected conciliados As Boolean?
    Protected mostrarCategoriaProceso As Boolean = False
    ''' <summary>
    ''' Comprobante numbers removed from each load in btnBuscar_Click; Nothing skips that filter.
    ''' Only the first two public constructors set it.
    ''' </summary>
    Private blackListComprobantes As List(Of String)

#Region "Inicializadores"

    ''' <summary>
    ''' Touches designer controls, so every constructor calls it after InitializeComponent. The two
    ''' spl panels are set opposite, so exactly one is visible: True shows Panel2 (dgvCuotas) and
    ''' hides Panel1 (dgvComprobante). Later code uses which panel is collapsed to decide what to
    ''' accept or export.
    ''' </summary>
    Private Sub Init(cli As cliente, Optional blacklist_libro_diario As List(Of libro_diario) = Nothing, Optional AgruparPorCuenta As Boolean = False, Optional ocultarTotalComprobante As Boolean = True, Optional marcarVencidas As Boolean = False, Optional conciliados As Boolean? = Nothing, Optional mostrarCatProc As Boolean = False, Optional MostrarPorCuenta As Boolean = False)
        Cls.Cliente = cli
        Cls.lst_LibroDiarioBlack = blacklist_libro_diario
        Me.AgruparPorCuenta = AgruparPorCuenta
        spl.Panel1Collapsed = ocultarTotalComprobante
        spl.Panel2Collapsed = Not ocultarTotalComprobante
        Me.marcarVencidas = marcarVencidas
        Me.conciliados = conciliados
        Me.mostrarCategoriaProceso = mostrarCatProc
        Me.MostrarPorCuenta = MostrarPorCuenta

        ' Default 0 hides the invoice-lines panel; dgvCuotas_SelectionChanged loads invoice lines
        ' only when this panel is open.
        If parametro.GetValor("MOSTRAR_FACTURA_LINEA_EN_CUOTAS_CLIENTE", 0, "Indica si se muestra la grilla que contiene las lineas de las facturas que se estan )mostrando como adeudadas") Then
            splCuotasProd.Panel2Collapsed = False
        Else
            splCuotasProd.Panel2Collapsed = True
        End If

    End Sub

    ''' <summary>
    ''' Uses named arguments, so marcarVencidas and the libro_diario blacklist keep their defaults,
    ''' while conciliados always receives a value.
    ''' </summary>
    Public Sub New(cli As cliente, AgruparPorCuenta As Boolean, ocultarTotalComprobante As Boolean, blackLisComprobantes As List(Of String), conciliado As Boolean)
        InitializeComponent()
        blackListComprobantes = blackLisComprobantes
        Init(cli, AgruparPorCuenta:=AgruparPorCuenta, ocultarTotalComprobante:=ocultarTotalComprobante, conciliados:=conciliado)
    End Sub

    ''' <summary>
    ''' Leaves conciliados as Nothing.
    ''' </summary>
    Public Sub New(cli As cliente, Optional blacklist_libro_diario As List(Of libro_diario) = Nothing, Optional AgruparPorCuenta As Boolean = False, Optional ocultarTotalComprobante As Boolean = True, Optional marcarVencidas As Boolean = False, Optional blackLisComprobantes As List(Of String) = Nothing)
        InitializeComponent()
        blackListComprobantes = blackLisComprobantes
        Init(cli, blacklist_libro_diario, AgruparPorCuenta, ocultarTotalComprobante, marcarVencidas)
    End Sub

    ''' <summary>
    ''' Sets no comprobante blacklist. It is the only overload that passes mostrarCategoriaProceso
    ''' and MostrarPorCuenta.
    ''' </summary>
    Public Sub New(cli As cliente, concil As Boolean?, Optional blacklist_libro_diario As List(Of libro_diario) = Nothing, Optional AgruparPorCuenta As Boolean = False, Optional ocultarTotalComprobante As Boolean = True, Optional marcarVencidas As Boolean = False, Optional mostrarCategoriaProceso As Boolean = False, Optional MostrarPorCuenta As Boolean = False)
        InitializeComponent()
        Init(cli, blacklist_libro_diario, AgruparPorCuenta, ocultarTotalComprobante, marcarVencidas, concil, mostrarCategoriaProceso, MostrarPorCuenta)
    End Sub

    ''' <summary>
    ''' Replaces the shared session instance before Init, so Load styles the form and builds
    ''' branches from this session.
    ''' </summary>
    Public Sub New(VariableSesion As ClsVariablesSesion, cli As cliente, Optional blacklist_libro_diario As List(Of libro_diario) = Nothing, Optional AgruparPorCuenta As Boolean = False, Optional ocultarTotalComprobante As Boolean = True, Optional marcarVencidas As Boolean = False, Optional conciliados As Boolean? = Nothing)
        InitializeComponent()
        ClsVariablesSesion.Instancia = VariableSesion
        Init(cli, blacklist_libro_diario, AgruparPorCuenta, ocultarTotalComprobante, marcarVencidas, conciliados)
    End Sub

    ''' <summary>
    ''' For subclasses: no client is set, and heredado stops btnBuscar_Click from loading anything.
    ''' </summary>
    Protected Sub New(ClsVarSes As ClsVariablesSesion, heredado As Boolean, Optional ocultarTotalComprobante As Boolean = True, Optional marcarVencidas As Boolean = False)
        InitializeComponent()
        ClsVariablesSesion.Instancia = ClsVarSes
        Me.heredado = heredado
        Init(Nothing, Nothing, False, ocultarTotalComprobante, marcarVencidas)
    End Sub

#End Region

    ''' <summary>
    ''' Order matters: the branch menu must exist before btnBuscar_Click reads its checked items,
    ''' and the data is loaded before dgvCuotas is bound.
    ''' </summary>
    Private Sub DlgCuenta_Load(sender As Object, e As EventArgs) Handles Me.Load
        modEstilos.ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        lblIntereses.Visible = False
        GridFinder1.Grilla = dgvCuotas

        dgvFacturaLinea.AutoGenerateColumns = False

        colProcesoCat.Visible = mostrarCategoriaProceso

        colVencOriginal.Visible = cfg_Configuracion.Param_DevengaInteresAutomatico

        ' With more than one currency the symbol column appears and amounts use plain N2;
        ' otherwise C2 shows the current culture's currency symbol.
        If ClsEnumerados.Instancia.lst_Moneda.Count > 1 Then
            colSimboloMoneda.Visible = True
            saldo.DefaultCellStyle.Format = "N2"
            colImporteOriginal.DefaultCellStyle.Format = "N2"
        Else
            colSimboloMoneda.Visible = False
            saldo.DefaultCellStyle.Format = "C2"
            colImporteOriginal.DefaultCellStyle.Format = "C2"
        End If

        ' One item per branch with login. Branches in the session branch's group start checked.
        ' The session branch itself is disabled, so it always stays checked.
        With SucursalesToolStripMenuItem
            For Each suc In ClsVariablesSesion.Instancia.Empresa.SucursalesConLogin
                Dim tsmi As New ToolStripMenuItem
                With tsmi
                    .Name = "tsmi" & CStr(suc.id) & suc.nombre
                    .Checked = ClsVariablesSesion.Instancia.Sucursal.sucursal_grupo_id = suc.sucursal_grupo_id
                    .Text = suc.nombre
                    .Tag = suc
                    If suc.id = ClsVariablesSesion.Instancia.Sucursal.id Then
                        .Enabled = False
                    End If
                    AddHandler .Click, AddressOf Me.tsmi1ToolStripMenuItem_Click
                End With
                SucursalesToolStripMenuItem.DropDownItems.Add(tsmi)
            Next
        End With

        backColorCelda = dgvCuotas.DefaultCellStyle.BackColor
        selBackColCelda = dgvCuotas.DefaultCellStyle.SelectionBackColor

        dgvCuotas.AutoGenerateColumns = False

        colVencida.Visible = marcarVencidas
        colCuenta.Visible = MostrarPorCuenta
        ' Fills bgsCuotas with the checked branches before the grid is bound to it.
        btnBuscar_Click(Nothing, Nothing)
        dgvCuotas.DataSource = bgsCuotas
    End Sub

    ''' <summary>
    ''' Toggles the clicked branch and reloads with the new set of checked branches.
    ''' </summary>
    Private Sub tsmi1ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        With CType(sender, ToolStripMenuItem)
            .Checked = Not .Checked
        End With
        btnBuscar_Click(sender, e)
    End Sub

    Protected Sub btnBuscar_Click(sender As Object, e As EventArgs)

        If heredado Then
            Exit Sub
        End If

        ' Only checked items count; if none are checked, an empty list is passed to CargarCuotas.
        Dim lstSucConConstulta = (From i As ToolStripMenuItem In SucursalesToolStripMenuItem.DropDownItems Where i.Checked Select CType(i.Tag, sucursal)).ToList
        Dim progresdlg As Form = CargarBarraDeProgreso()
        Cls.CargarCuotas(AgruparPorCuenta, lstSucConConstulta, conciliados, MostrarPorCuenta)

        CerrarBarraDeProgreso(progresdlg)

        If blackListComprobantes IsNot Nothing Then
            ' Removing from Cls.lst_LibroDiario while enumerating it would throw, so the loop
            ' walks a copy and removes from the original. Example: blacklist {"A-1"} with entries
            ' A-1/1, A-1/2 and B-2 leaves only B-2.
            Dim lstLibroCopia As New List(Of libro_diario)
            lstLibroCopia.AddRange(Cls.lst_LibroDiario)

            For Each comp As String In blackListComprobantes
                For Each ld In lstLibroCopia
                    If comp = ld.comprobante Then
                        Cls.lst_LibroDiario.Remove(ld)
                    End If
                Next
            Next

            bgsCuotas.DataSource = New SortList(Of libro_diario)(Cls.lst_LibroDiario)
        Else
            bgsCuotas.DataSource = New SortList(Of libro_diario)(Cls.lst_LibroDiario)
        End If

        ' Rebinding raises DataBindingComplete, which reapplies row colors and the summary grid.
        bgsCuotas.ResetBindings(False)
    End Sub

    ''' <summary>
    ''' Reveals the finder that Load attached to dgvCuotas.
    ''' </summary>
    Private Sub FrmBancoConciliacion_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F3 Then
            GridFinder1.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only where it is attached with AddHandler.
    ''' </summary>
    Private Sub dtp_KeyPress(sender As Object, e As KeyPressEventArgs)
        If e.KeyChar = ChrW(Keys.Enter) Then
            btnBuscar_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Closes without setting DialogResult, so the caller gets no selection.
    ''' </summary>
    Private Sub dgvCuentas_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvCuotas.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub dgvCuotas_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvCuotas.CellDoubleClick
        btnAceptar_Click(sender, e)
    End Sub

    Private Sub dgvComprobante_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvComprobante.CellDoubleClick
        btnAceptar_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Recomputed on every selection change and skipped when the grid is empty.
    ''' </summary>
    Private Sub dgvCuotas_SelectionChanged(sender As Object, e As EventArgs) Handles dgvCuotas.SelectionChanged
        If dgvCuotas.RowCount > 0 Then
            Dim lstLibDiarioSel As New List(Of libro_diario)
            For Each row As DataGridViewRow In dgvCuotas.SelectedRows
                lstLibDiarioSel.Add(CType(row.DataBoundItem, libro_diario))
            Next

            ' Negative amounts reduce the sum: selecting 100 and -30 shows 70.
            Dim Importe As Decimal = (From l1 In lstLibDiarioSel Select l1.v_Importe).Sum

            lblSeleccionados.Text = $"Seleccionados {dgvCuotas.SelectedRows.Count}:"
            lblSelImporte.Text = $"{Importe:c}"

            ' Only entries due before the session's FechaHoy feed the interest calculation, using
            ' their npInteres. The grand total is the selected amount plus
            ' IntereseCobr.InteresTotal.
            If cfg_Configuracion.Param_DevengaInteresAutomatico Then
                lblIntereses.Visible = True

                ' Without a service whose tipo contains "INTERES MORA", the error is shown and the
                ' handler exits before invoice lines load. This repeats on every selection change.
                Dim IntMoraSrv = ClsEnumerados.Instancia.lstServicio.Find(Function(x) x.tipo.Contains("INTERES MORA"))
                If IntMoraSrv Is Nothing Then
                    MessageBox.Show("Falta configurar el servicio INTERES MORA, no olvidar el parametro con el porcentaje", "Atencion", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                Dim IntereseCobr As New ClsCobranzas.InteresesCobranzas
                For Each ldVencido In (From ld In lstLibDiarioSel Where ld.vencimiento < ClsVariablesSesion.Instancia.FechaHoy).ToList
                    IntereseCobr.lst.Add(New ClsCobranzas.InteresesCobranzas.InteresCobranzaLinea With {.comprobante = ldVencido.comprobante,
                                                                                                       .importe = ldVencido.v_Importe,
                                                                                                       .vencimiento = ldVencido.vencimiento,
                                                                                                       .cuota = ldVencido.cuota, .nro_cuotas = ldVencido.cuotas,
                                                                                                       .ValorInteres = ldVencido.npInteres})
                Next
                lblIntImporte.Text = $"{IntereseCobr.InteresTotal:c}"
                lblSelImporte.Text = $"{Importe:c}"
                lblTotalImporte.Text = $"{Importe + IntereseCobr.InteresTotal:c}"
            Else
                ' Without automatic interest, rows 1 and 2 of the summary table are collapsed to
                ' zero height.
                With TableLayoutPanel2.RowStyles(1)
                    .SizeType = SizeType.Absolute
                    .Height = 0
                End With
                With TableLayoutPanel2.RowStyles(2)
                    .SizeType = SizeType.Absolute
                    .Height = 0
                End With
            End If

            If Not splCuotasProd.Panel2Collapsed Then
                CargarFacturaLineas(lstLibDiarioSel)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Groups by comprobante so an invoice with several selected installments adds its lines once.
    ''' For each group, the first invoice whose nro_factura text is contained in the comprobante is
    ''' used. Example: selecting installments 1 and 2 of one comprobante gives one group, so the
    ''' invoice-number column stays hidden.
    ''' </summary>
    Private Sub CargarFacturaLineas(libroDiarios As List(Of libro_diario))


        Dim LstGrpLibDia = (From l In libroDiarios
                            Group l By comprobante = l.comprobante Into Group).Select(Function(grp) grp.Group.First).ToList
        colNroFactura.Visible = LstGrpLibDia.Count > 1

        Dim lstFacLineas As New List(Of factura_linea)
        For Each ld In LstGrpLibDia
            Dim fc = Cls.lstFactura.Find(Function(x) ld.comprobante.Contains(x.nro_factura))
            If fc IsNot Nothing Then
                lstFacLineas.AddRange(fc.lst_FacturaLinea)
            End If
        Next

        ' Projects to an anonymous type sorted by invoice number, then description. Load turned
        ' off AutoGenerateColumns, so the grid columns must bind to these property names.
        dgvFacturaLinea.DataSource = (From fl In lstFacLineas
                                      Select cantidad = fl.cantidad, descripcion = fl.descripcion, v_Subtotal = fl.v_Subtotal, v_FacturaNro = fl.v_FacturaNro
                                      Order By v_FacturaNro, descripcion).ToList
    End Sub

    ''' <summary>
    ''' Negative amounts are painted Firebrick and other rows get the saved defaults. The overdue
    ''' icon compares against ClsMain.FechaHoy, while the interest code uses
    ''' ClsVariablesSesion.Instancia.FechaHoy.
    ''' </summary>
    Private Sub dgvCuotas_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvCuotas.DataBindingComplete
        For Each row As DataGridViewRow In dgvCuotas.Rows
            Dim cellstyle = row.DefaultCellStyle
            If CType(row.DataBoundItem, libro_diario).v_Importe < 0 Then
                'si el importe es negativo
                cellstyle.BackColor = Color.Firebrick
                cellstyle.SelectionBackColor = Color.Firebrick
            Else
                cellstyle.BackColor = backColorCelda
                cellstyle.SelectionBackColor = selBackColCelda
            End If

            If marcarVencidas Then
                If CType(row.DataBoundItem, libro_diario).vencimiento.Date < ClsMain.FechaHoy Then
                    row.Cells(colVencida.Index).Value = ErrorProvider1.Icon.ToBitmap
                    row.Cells(colVencida.Index).ToolTipText = "Cuota Vencida"
                Else
                    row.Cells(colVencida.Index).Value = My.Resources.Resources.vacio
                    row.Cells(colVencida.Index).ToolTipText = ""
                End If
            End If
        Next

        ' The summary is built from the blacklist-filtered list, one row per comprobante. Example:
        ' two loaded installments whose cuotas is 6 show "2 de 6" and their summed amount.
        If Not spl.Panel1Collapsed Then
            dgvComprobante.DataSource = (From l In Cls.lst_LibroDiario
                                         Group l By comprobante = l.comprobante Into Group).Select(
                                      Function(grp) New With {.comprobante = grp.comprobante,
                                                              .Total = (From x In grp.Group Select x.v_Importe).Sum,
                                                              .Cuotas = grp.Group.Count & " de " & grp.Group.First().cuotas}).ToList
        End If
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Two modes. With the installment panel shown, the selected rows are used. With the summary
    ''' panel shown, every dgvCuotas row matching the current summary comprobante is used, through
    ''' late-bound property access. With AgruparPorCuenta, each row expands to its related entries.
    ''' If nothing is collected, the dialog stays open.
    ''' </summary>
    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click

        Dim lstLibDiarioSel As New List(Of libro_diario)

        If dgvCuotas.SelectedRows.Count > 0 AndAlso spl.Panel1Collapsed Then
            For Each row As DataGridViewRow In dgvCuotas.SelectedRows
                If AgruparPorCuenta Then
                    AgregarCuotaPorCuentas(CType(row.DataBoundItem, libro_diario), lstLibDiarioSel)
                Else
                    lstLibDiarioSel.Add(CType(row.DataBoundItem, libro_diario))
                End If
            Next
        ElseIf spl.Panel2Collapsed AndAlso dgvComprobante.SelectedRows.Count > 0 Then

            For Each fila As DataGridViewRow In (From rw As DataGridViewRow In dgvCuotas.Rows Where rw.DataBoundItem.comprobante = dgvComprobante.CurrentRow.DataBoundItem.comprobante Select rw).ToList
                If AgruparPorCuenta Then
                    AgregarCuotaPorCuentas(CType(fila.DataBoundItem, libro_diario), lstLibDiarioSel)
                Else
                    lstLibDiarioSel.Add(CType(fila.DataBoundItem, libro_diario))
                End If
            Next
        End If

        If lstLibDiarioSel.Count > 0 Then
            ' The caller reads the accepted entries from Tag as a List(Of libro_diario).
            Me.Tag = lstLibDiarioSel
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The punitive account set is the union of every cuenta_punitorio_id and
    ''' cuenta_iva_punitorio_id. Entries from lst_LibroDiarioTodas are added when they share
    ''' comprobante, cuota and vencimiento and fall on the same side of that set as the selected
    ''' row. When MostrarPorCuenta is set, they must also share its cuenta_id. Example: selecting a
    ''' punitive row adds only the punitive and punitive-IVA entries of that installment. Each added
    ''' entry takes the selected row's npVencimiento.
    ''' </summary>
    Private Sub AgregarCuotaPorCuentas(ld As libro_diario, ByRef lst As List(Of libro_diario))
        Dim lstCtasPunitorios = ClsEnumerados.Instancia.lstAyudaEconomicaTipo.Select(Function(x) x.cuenta_punitorio_id).Distinct.ToList
        lstCtasPunitorios.AddRange(ClsEnumerados.Instancia.lstAyudaEconomicaTipo.Select(Function(x) x.cuenta_iva_punitorio_id).Distinct.ToList)
        Dim EsPunitorio = lstCtasPunitorios.Contains(ld.cuenta_id)

        For Each libDiario In Cls.lst_LibroDiarioTodas.FindAll(Function(x)
                                                                   Return (Not MostrarPorCuenta OrElse x.cuenta_id = ld.cuenta_id) AndAlso
                                                                       x.comprobante = ld.comprobante And
                                                                       x.cuota = ld.cuota And
                                                                       x.vencimiento = ld.vencimiento And
                                                                       EsPunitorio = lstCtasPunitorios.Contains(x.cuenta_id)
                                                               End Function)
            libDiario.npVencimiento = ld.npVencimiento
            lst.Add(libDiario)
        Next
    End Sub

    ''' <summary>
    ''' The sort direction is read from dgvCuotas.SortOrder at the moment of the click. For the
    ''' comprobante column, the grid is rebound to a plain list ordered by comprobante, then
    ''' vencimiento. Any other column restores a SortList over the loaded entries.
    ''' </summary>
    Private Sub dgvCuotas_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvCuotas.ColumnHeaderMouseClick

        Dim sortType As Integer = dgvCuotas.SortOrder

        If dgvCuotas.Columns(e.ColumnIndex) Is ColComprobante Then

            If sortType = SortOrder.Ascending Then
                bgsCuotas.DataSource = (From l In Cls.lst_LibroDiario Select l
                                        Order By l.comprobante, l.vencimiento).ToList
            Else
                bgsCuotas.DataSource = (From l In Cls.lst_LibroDiario Select l
                                        Order By l.comprobante Descending, l.vencimiento).ToList
            End If

        Else
            bgsCuotas.DataSource = New SortList(Of libro_diario)(Cls.lst_LibroDiario)
        End If
        bgsCuotas.ResetBindings(False)
    End Sub

    ''' <summary>
    ''' Exports whichever grid's panel is visible, and only if it has rows.
    ''' </summary>
    Private Sub btnExportarGrilla_Click(sender As Object, e As EventArgs) Handles btnExportarGrilla.Click
        If Not spl.Panel1Collapsed And dgvComprobante.RowCount > 0 Then
            DataGridView2Excel(dgvComprobante)
        ElseIf Not spl.Panel2Collapsed And dgvCuotas.RowCount > 0 Then
            DataGridView2Excel(dgvCuotas)
        End If
    End Sub
End Class
