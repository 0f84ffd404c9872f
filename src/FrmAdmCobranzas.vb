' Manages one client's receipts: search them by date range and branch, show the lines and payments
' of the selected receipt, and create, void, delete, reprint, email, edit or reconcile it. All
' work goes through the single ClsCobranzas held in ClsCobr. The constructor sets its Cliente, and
' dgvRecibos_SelectionChanged keeps its Recibo equal to the grid's current row, which the menu and
' action handlers then read. Each action that changes data calls IniciarTrn, commits or rolls back
' through gettrn, then searches again and, for most actions, raises RefreshNeeded. Switching tabs
' reruns the search and installs or removes hot keys on whatever form hosts tabRecibos.
Option Compare Text
Imports System.Windows.Forms
Imports System.ComponentModel
Imports modEntities.ClsVariablesSesion
Imports modEntities.ClsEnumerados
Imports modEntities
Imports modFunciones
Imports modFunciones.MetodosExtension
Imports modEntities.ColumnaPrevisualizar
Imports modFunciones.FuncUtiles
Imports modFunciones.BarraEstado
Imports modFunciones.ValidadorDeControles
Imports modFunciones.ExcelUtilitario
Imports modReportes
Imports modPermisos
Imports modEntidad
Imports modEntidad.ClsCampaniaComunicacion
Imports modEntities.cfg_Configuracion
Imports modEstilos
''' <summary>
''' The receipts tab can be used inside this form or taken out through Pestaña, so hot-key code
''' resolves its form with FindForm instead of using Me.
''' </summary>
Public Class FrmAdmCobranzas
    Inherits System.Windows.Forms.Form
    Dim ClsEst As New modEstilos.ClsEstilo(Nothing)
    Dim ClsCobr As New ClsCobranzas
    ''' <summary>
    ''' Kept from the constructor along with maximizada and objetoAUbicar; only maximizada is read
    ''' later, by InicializarLoad.
    ''' </summary>
    Dim strPestañaActual As String
    Dim objetoAUbicar As Object
    Dim maximizada As Boolean = True
    ''' <summary>
    ''' These four colours are copied from dgvRecibos in InicializarLoad, after ClsEst has styled
    ''' the form, so they hold the styled defaults.
    ''' </summary>
    Dim backColorCelda As Color
    Dim foreColorCelda As Color
    Dim selForeColCelda As Color
    Dim selBackColCelda As Color
    ''' <summary>
    ''' Set only by Iniciar; when both are set, InicializarControles applies them on top of the
    ''' default date range.
    ''' </summary>
    Dim rangoDesde As Date? = Nothing
    Dim rangoHasta As Date? = Nothing

    ''' <summary>
    ''' Raised with MotivoRefresh.COBRANZAS after a new receipt, a void, a delete or a
    ''' reconciliation succeeds, so the host can reload dependent data. Edits to number, collector
    ''' or date do not raise it.
    ''' </summary>
    Public Event RefreshNeeded(ByVal motivo As ClsEnumerados.MotivoRefresh)

    ''' <summary>
    ''' Stores the range before running the Load handler, because InicializarControles first writes
    ''' the default range and only then reapplies rangoDesde/rangoHasta. Calling the handler
    ''' directly runs styling and control setup again each time.
    ''' </summary>
    Public Sub Iniciar(ByVal desde As Date, ByVal hasta As Date)
        rangoDesde = desde
        rangoHasta = hasta
        setFechas(desde, hasta)
        Me.FrmAdmCobranzas_Load(Me, Nothing)
    End Sub
    ''' <summary>
    ''' Exposes the receipts tab page so a host can embed it elsewhere.
    ''' </summary>
    Public ReadOnly Property Pestaña As TabPage
        Get
            Return Me.tabRecibos
        End Get
    End Property
    ''' <summary>
    ''' InitializeComponent must run first so the designer controls exist. The client goes onto
    ''' ClsCobr, which every later search and action uses.
    ''' </summary>
    Public Sub New(ByVal cli As cliente, Optional ByVal strPestañaActual As String = "",
                   Optional ByVal maximizada As Boolean = True,
                   Optional ByVal objetoAUbicar As Object = Nothing)
        Me.InitializeComponent()
        ClsCobr.Cliente = cli
        Me.strPestañaActual = strPestañaActual
        Me.maximizada = maximizada
        Me.objetoAUbicar = objetoAUbicar
    End Sub

    ''' <summary>
    ''' Order matters: styling comes first so that InicializarLoad captures the styled cell colours,
    ''' and InicializarControles sets the dates and branch before any search runs.
    ''' </summary>
    Private Sub FrmAdmCobranzas_Load(sender As Object, e As EventArgs) Handles Me.Load
        ClsEst.AplicarEstilo(Me, False)
        btnEnviarPorMailRecibo.Image = My.Resources.Resources.lock
        InicializarControles()
        InicializarLoad()
    End Sub
    Private Sub InicializarControles()
        ' Option Compare Text makes this "RECIBO" match case-insensitive. Without an active
        ' template of that category, the email item is removed from the menu, so enabling it later
        ' has no visible effect.
        If Not ClsEnumerados.Instancia.lstSalutacionPlantillaActiva.Exists(Function(x) x.Salutacion_categoria.vTipoAdic = "RECIBO") Then cmsRecibos.Items.Remove(btnEnviarPorMailRecibo)
        ' The default range runs from FirstDay of the date two months back to LastDay of the date
        ' one month ahead. For example, on 15 March the inputs are 15 January and 15 April.
        Dim desde = ClsCobr.[FirstDay](ClsMain.FechaHoy.AddMonths(-2))
        Dim hasta = ClsCobr.[LastDay](ClsMain.FechaHoy.AddMonths(1))
        Me.dtpDesdeRecibo.Value = desde
        Me.dtpHastaRecibo.Value = hasta
        If rangoDesde.HasValue AndAlso rangoHasta.HasValue Then setFechas(rangoDesde.Value, rangoHasta.Value)
        With Me.cbxSucursal
            .ValueMember = "id"
            .DisplayMember = "nombre"
            ' The branch list comes from the session, and the session's own branch is preselected,
            ' so the first search is limited to it.
            .DataSource = ClsEnumerados.Instancia.get_lst_SucursalesSesionTodas(False, True, False)
            .SelectedValue = ClsVariablesSesion.Instancia.Sucursal.id
        End With
        cbxAjustaAncho(Me.cbxSucursal)
    End Sub
    Private Sub InicializarLoad()
        If maximizada Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.WindowState = FormWindowState.Normal
        End If
        Me.Text = "Gestión del Cliente: " & ClsCobr.Cliente.AyNCliente
        ' With autogeneration off, only the designer-defined columns appear when lists are bound.
        Me.dgvRecibos.AutoGenerateColumns = False
        Me.dgvReciboLinea.AutoGenerateColumns = False
        Me.dgvPagosRecibo.AutoGenerateColumns = False
        backColorCelda = Me.dgvRecibos.DefaultCellStyle.BackColor
        selBackColCelda = Me.dgvRecibos.DefaultCellStyle.SelectionBackColor
        foreColorCelda = Me.dgvRecibos.DefaultCellStyle.ForeColor
        selForeColCelda = Me.dgvRecibos.DefaultCellStyle.SelectionForeColor
        btnRecibo_PruebaV.Visible = True
    End Sub
    ''' <summary>
    ''' F12 shows the accounting-entry report for ClsCobr.Recibo, which SelectionChanged keeps in
    ''' step with the current row. It needs the named authorization and a current row.
    ''' </summary>
    Private Sub dgvGrillas_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvRecibos.KeyDown
        Select Case e.KeyCode
            Case Keys.F12
                If usuario_autorizado.EstaAutorizado("REPORTE ASIENTO CONTABLE", "Habilita a ver el asiento contable de una operación.", 0) Then
                    If sender Is Me.dgvRecibos Then
                        If Me.dgvRecibos.CurrentRow IsNot Nothing Then
                            modReportes.ClsReportes.reporteOperacionInterna(ClsCobr.Recibo, ClsVariablesSesion.Instancia)
                        End If
                    End If
                End If
        End Select
    End Sub
    Public Sub setFechas(ByVal desde As Date, ByVal hasta As Date)
        Me.dtpDesdeRecibo.Value = desde
        Me.dtpHastaRecibo.Value = hasta
    End Sub
    ''' <summary>
    ''' Finds and selects one receipt. Both pickers are set to its own fechahora, the branch filter
    ''' is set to 0, and the search runs. Then any existing selection is cleared and the row whose
    ''' bound receipt has the same id is made current. SelectionChanged is called explicitly so
    ''' ClsCobr.Recibo and the detail grids follow. If no row matches, nothing ends up selected.
    ''' </summary>
    Public Sub UbicarObjetoRecibo(unRecibo As recibo)
        dtpDesdeRecibo.Value = unRecibo.fechahora
        dtpHastaRecibo.Value = unRecibo.fechahora
        cbxSucursal.SelectedValue = 0
        btnBuscarRecibo_Click(Nothing, Nothing)
        For Each r As DataGridViewRow In dgvRecibos.SelectedRows
            r.Selected = False
        Next
        For Each r As DataGridViewRow In dgvRecibos.Rows
            If CType(r.DataBoundItem, recibo).id = unRecibo.id Then
                ' A current cell must be in a visible column, hence the first visible one rather
                ' than index 0.
                dgvRecibos.CurrentCell = r.Cells(dgvRecibos.Columns.GetFirstColumn(DataGridViewElementStates.Visible).Index)
                r.Selected = True
                dgvRecibos_SelectionChanged(Nothing, Nothing)
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' ClsCobr fills lstRecibos for the picker dates and the selected branch id. The result is
    ''' sorted by nro_recibo and wrapped in a SortList so the grid can sort it. SelectionChanged is
    ''' then called directly so the shared Recibo and the detail grids match the new list even if
    ''' the grid raises no selection event.
    ''' </summary>
    Private Sub btnBuscarRecibo_Click(sender As Object, e As EventArgs) Handles btnBuscarRecibo.Click
        ClsCobr.BuscarRecibosCliente(Me.dtpDesdeRecibo.Value, Me.dtpHastaRecibo.Value, CInt(Me.cbxSucursal.SelectedValue))
        Me.dgvRecibos.DataSource = New SortList(Of recibo)(ClsCobr.lstRecibos.OrderBy(Function(x) x.nro_recibo).ToList)
        dgvRecibos_SelectionChanged(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Pressing Enter in either date picker runs the same search as the button.
    ''' </summary>
    Private Sub dtpRecibo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles dtpHastaRecibo.KeyPress, dtpDesdeRecibo.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            btnBuscarRecibo_Click(Nothing, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Shared by two buttons; the second constructor argument is True only for btnNuevoRecibo.
    ''' MdiParent is cleared so the form can be shown modally, and the list is only reloaded when it
    ''' returns OK.
    ''' </summary>
    Private Sub btnNuevoRecibo_Click(sender As Object, e As EventArgs) Handles btnNuevoRecibo.Click, btnRecibo_PruebaV.Click
        Dim N = ClsPermisos.loadForm(New FrmCobranzas(ClsCobr.Cliente, sender Is btnNuevoRecibo, ClsVariablesSesion.Instancia, Nothing, cfg_Configuracion.Param_AGRUPAR_X_CUENTAS_COBRANZAS, True, False), False)
        N.MdiParent = (Nothing)
        If (N.ShowDialog() = DialogResult.OK) Then
            btnBuscarRecibo_Click(Nothing, Nothing)
            RaiseEvent RefreshNeeded(MotivoRefresh.COBRANZAS)
        End If
    End Sub
    ''' <summary>
    ''' A void needs the permission, exactly one selected row and a confirmation that shows the
    ''' number and the total formatted as currency. If AnularReciboControles returns False, an
    ''' exception carries the no-open-cash-register message into the same rollback path as any other
    ''' failure. The Anulado flag ensures the success message and refresh come only after a commit.
    ''' </summary>
    Private Sub btnAnularRecibo_Click(sender As Object, e As EventArgs) Handles btnAnularRecibo.Click
        If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "ANULAR_RECIBO", True, "", "Creado dinamicamente, agregar descripcion") Then
            If Me.dgvRecibos.SelectedRows.Count = 1 Then
                If MessageBox.Show("Esta seguro que desea anular el recibo nro: " & ClsCobr.Recibo.nro_recibo & " por un importe total de " & String.Format("{0:C2}", ClsCobr.Recibo.v_total), "Anular Recibo", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.OK Then
                    Dim Anulado As Boolean = False
                    ClsCobr.IniciarTrn()
                    Try
                        If Not ClsCobr.AnularReciboControles() Then Throw New Exception("No hay una caja abierta que registre la anulación.")
                        ClsCobr.gettrn.Commit()
                        Anulado = True
                    Catch ex As Exception
                        ClsCobr.gettrn.Rollback()
                        MessageBox.Show(ex.Message)
                    End Try
                    If Anulado Then
                        MessageBox.Show("Recibo anulado con exito", "Recibo Anulado", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        btnBuscarRecibo_Click(Nothing, Nothing)
                        RaiseEvent RefreshNeeded(MotivoRefresh.COBRANZAS)
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Every item is disabled first, then re-enabled by state. With no current row, all stay
    ''' disabled. Refresh is called on the receipt before its anulado value is read. A voided
    ''' receipt leaves only reprint and email enabled. Void and reconcile also require the receipt
    ''' to belong to the session's branch.
    ''' </summary>
    Private Sub cmsRecibos_Opening(sender As Object, e As CancelEventArgs) Handles cmsRecibos.Opening
        For Each b In cmsRecibos.Items
            b.Enabled = False
        Next

        If dgvRecibos.CurrentRow IsNot Nothing Then
            ReImprimirReciboToolStripMenuItem.Enabled = True
            btnEnviarPorMailRecibo.Enabled = True
            With ClsCobr.Recibo
                .Refresh()
                If .anulado = 0 Then 'está activo, se puede anular
                    btnAnularRecibo.Enabled = dgvRecibos.RowCount <> 0 AndAlso ClsCobr.Recibo.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
                    btnModificarNroRecibo.Enabled = ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "MODIFICAR NRO RECIBO", False, "", "Creado dinamicamente, agregar descripcion")
                    btnModificarCobradorRecibo.Enabled = ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "MODIFICAR COBRADOR RECIBO", False, "", "Creado dinamicamente, agregar descripcion")
                    btnModificarFechaRecibo.Enabled = ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "MODIFICAR FECHA RECIBO", False, "", "Creado dinamicamente, agregar descripcion")
                    ' The Modificar parent item is enabled if at least one of the three edit
                    ' permissions is granted.
                    btnModificar.Enabled = (btnModificarNroRecibo.Enabled OrElse btnModificarCobradorRecibo.Enabled OrElse btnModificarFechaRecibo.Enabled)
                    btnEliminarRecibo.Enabled = ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "ELIMINAR RECIBO", False, "", "Creado dinamicamente, agregar descripcion") AndAlso ClsCobr.Recibo.anulado = 0
                    If Not ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "ELIMINAR RECIBO", False, "", "Creado dinamicamente, agregar descripcion") Then
                        btnEliminarRecibo.ToolTipText = "El usuario: " & ClsVariablesSesion.Instancia.Usuario.nombre & " No tiene la autorización: ELIMINAR RECIBO"
                    Else
                        btnEliminarRecibo.ToolTipText = ""
                    End If
                    ' Uses And, not AndAlso, so the permission check, PuedeConciliarRecibo and the
                    ' branch comparison are all evaluated.
                    btnConciliarRecibo.Enabled = ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "CONCILIAR RECIBO PRUEBA", False, "", "Creado dinamicamente, agregar descripcion") And ClsCobr.PuedeConciliarRecibo() And ClsVariablesSesion.Instancia.Sucursal.id = .sucursal_id
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' An empty grid or one with no current row gives ClsCobr a new empty recibo, so later handlers
    ''' never act on a receipt from an earlier list. The line and payment grids are bound only when
    ''' exactly one row is selected; otherwise they are cleared and their titles lose the number.
    ''' </summary>
    Private Sub dgvRecibos_SelectionChanged(sender As Object, e As EventArgs) Handles dgvRecibos.SelectionChanged
        If Me.dgvRecibos.RowCount > 0 AndAlso Me.dgvRecibos.CurrentRow IsNot Nothing Then
            ClsCobr.Recibo = CType(Me.dgvRecibos.CurrentRow.DataBoundItem, recibo)
        Else
            ClsCobr.Recibo = New recibo
        End If
        If Me.dgvRecibos.SelectedRows.Count = 1 Then
            Me.dgvReciboLinea.DataSource = ClsCobr.Recibo.lst_ReciboLinea
            Me.dgvPagosRecibo.DataSource = ClsCobr.Recibo.lst_Pago
            Me.gbxReciboLn.Text = "Items del Recibo Nro: " & ClsCobr.Recibo.nro_recibo
            Me.gbxReciboPagos.Text = "Pagos del Recibo Nro: " & ClsCobr.Recibo.nro_recibo
        Else
            Me.gbxReciboLn.Text = "Items del Recibo Nro: "
            Me.gbxReciboPagos.Text = "Pagos del Recibo Nro: "
            Me.dgvReciboLinea.DataSource = Nothing
            Me.dgvPagosRecibo.DataSource = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Reprint and email share one report, loaded with the grouped-format setting. Email asks
    ''' first, with No as the default button, and then sends the report through the "RECIBO"
    ''' template to the receipt's client. Reprint opens a viewer as a child of this form's MDI
    ''' parent.
    ''' </summary>
    Private Sub ReImprimirReciboToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReImprimirReciboToolStripMenuItem.Click, btnEnviarPorMailRecibo.Click
        Dim esMail As Boolean = sender Is btnEnviarPorMailRecibo
        Dim cr As New FrmConsultaReports
        Dim rptRe As New rptReciboDetallado(ClsVariablesSesion.Instancia)
        rptRe.CargarDatos(ClsCobr.Recibo, cfg_Configuracion.Param_RECIBO_FORMATO_AGRUPADO)
        If esMail Then
            If MessageBox.Show("¿Está seguro de que desea enviar el comprobante por mail?", "Atención",
                            MessageBoxButtons.YesNo, icon:=MessageBoxIcon.None, defaultbutton:=MessageBoxDefaultButton.Button2) =
                            DialogResult.Yes Then
                Dim lst As New List(Of Telerik.Reporting.Report)
                lst.Add(rptRe)
                modEntidad.ClsCampaniaComunicacion.EnviarPlantilla(ClsCobr.Recibo.cliente_id, "RECIBO", lst)
            End If
        Else
            With cr
                .MdiParent = Me.MdiParent
                .ReportViewer1.Report = rptRe
                .ReportViewer1.RefreshReport()
                .Show()
            End With
        End If
    End Sub
    ''' <summary>
    ''' ModificarNroRecibo handles the editing itself; the list is reloaded only when it returns
    ''' True.
    ''' </summary>
    Private Sub btnModificarNroRecibo_Click(sender As Object, e As EventArgs) Handles btnModificarNroRecibo.Click
        If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "MODIFICAR NRO RECIBO", True, "", "Creado dinamicamente, agregar descripcion") Then
            If ClsCobr.ModificarNroRecibo() Then
                btnBuscarRecibo_Click(Nothing, Nothing)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The authorization dialog is shown only if EstaAutorizado fails, because of OrElse. It is
    ''' created either way and disposed at the end on every path.
    ''' </summary>
    Private Sub btnModificarCobradorRecibo_Click(sender As Object, e As EventArgs) Handles btnModificarCobradorRecibo.Click
        Dim au As Form = New modPermisos.FrmAutorizar(ClsVariablesSesion.Instancia, "MODIFICAR COBRADOR RECIBO", "")
        If usuario_autorizado.EstaAutorizado("MODIFICAR COBRADOR RECIBO", "Permite modificar el cobrador de un Recibo registrado previamente", 0) OrElse
                au.ShowDialog() = DialogResult.OK Then
            ' Lists the branch's active users with the receipt's current collector preselected;
            ' the chosen user comes back in FI.Tag.
            Dim FI As Form = ClsPermisos.loadForm(New modFunciones.FrmIngresar("Indique el cobrador del Recibo:", "Cobrador", ClsEnumerados.Instancia.lst_UsuariosSucursalActivos, "id", "AyN", CStr(ClsCobr.Recibo.usuario_id)), True)
            If FI.ShowDialog = DialogResult.OK Then
                With ClsCobr.Recibo
                    ' The in-memory receipt is changed before the transaction starts; only the
                    ' header is saved, through PersistirEncabezadoRecibo.
                    .Usuario = CType(FI.Tag, usuario)
                    .usuario_id = .Usuario.id
                    Dim Modificado As Boolean = False
                    ClsCobr.IniciarTrn()
                    Try
                        ClsCobr.PersistirEncabezadoRecibo()
                        ClsCobr.gettrn.Commit()
                        Modificado = True
                    Catch ex As Exception
                        ClsCobr.gettrn.Rollback()
                        MessageBox.Show("Ha ocurrido un error. " & vbCrLf & ex.Message)
                    End Try
                    If Modificado Then
                        MessageBox.Show("Los datos se han guardado correctamente", "Éxito")
                        btnBuscarRecibo_Click(Nothing, Nothing)
                    End If
                End With
            End If
        End If
        au.Dispose()
    End Sub
    ''' <summary>
    ''' Same pattern as the number edit: ModificarFechaRecibo does the work, and a True result
    ''' triggers a new search.
    ''' </summary>
    Private Sub btnModificarFechaRecibo_Click(sender As Object, e As EventArgs) Handles btnModificarFechaRecibo.Click
        If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "MODIFICAR FECHA RECIBO", True, "", "Creado dinamicamente, agregar descripcion") Then
            If ClsCobr.ModificarFechaRecibo() Then
                btnBuscarRecibo_Click(Nothing, Nothing)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Turns off autogeneration on the list and line grids and replaces the shared ClsCobranzas
    ''' with a new instance built from the session.
    ''' </summary>
    Private Sub InicializarRecibos()
        Me.dgvRecibos.AutoGenerateColumns = False
        Me.dgvReciboLinea.AutoGenerateColumns = False
        ClsCobr = New ClsCobranzas(ClsVariablesSesion.Instancia)
    End Sub
    ''' <summary>
    ''' Uses its own ClsCobranzas and takes the receipt straight from the current row, so the
    ''' transaction is separate from ClsCobr. Without the permission, an error message is shown,
    ''' even though the menu item is already disabled in that case.
    ''' </summary>
    Private Sub btnEliminarRecibo_Click(sender As Object, e As EventArgs) Handles btnEliminarRecibo.Click
        If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "ELIMINAR RECIBO", False, "", "Creado dinamicamente, agregar descripcion") Then
            If MessageBox.Show("¿Está seguro de que desea eliminar el recibo?", "Atención!",
                                MessageBoxButtons.YesNo, icon:=MessageBoxIcon.Information, defaultbutton:=MessageBoxDefaultButton.Button2) =
                                DialogResult.Yes Then
                Dim clrec = New ClsCobranzas(ClsVariablesSesion.Instancia)
                clrec.Recibo = CType(Me.dgvRecibos.CurrentRow.DataBoundItem, recibo)
                Dim eliminado As Boolean = False
                clrec.IniciarTrn()
                Try
                    clrec.EliminarRecibo()
                    clrec.gettrn.Commit()
                    eliminado = True
                Catch ex As Exception
                    clrec.gettrn.Rollback()
                    MessageBox.Show(ex.Message)
                End Try
                If eliminado Then
                    MessageBox.Show("Se ha eliminado el recibo.", "Exito", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    btnBuscarRecibo_Click(Nothing, Nothing)
                    RaiseEvent RefreshNeeded(MotivoRefresh.COBRANZAS)
                End If
            End If
        Else
            MessageBox.Show("Ud. No esta autorizado para la operacion que desea realizar", "Cancelado", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    ''' <summary>
    ''' The reconciliation dialog gets the current row's receipt; a return of OK reloads the list
    ''' and notifies the host.
    ''' </summary>
    Private Sub btnConciliarRecibo_Click(sender As Object, e As EventArgs) Handles btnConciliarRecibo.Click
        If Me.dgvRecibos.SelectedRows.Count = 1 Then
            Dim frmConciliarReciboPrueba As New FrmConciliarReciboPrueba(ClsVariablesSesion.Instancia, CType(Me.dgvRecibos.CurrentRow.DataBoundItem, recibo))
            If frmConciliarReciboPrueba.ShowDialog() = DialogResult.OK Then
                btnBuscarRecibo_Click(Nothing, Nothing)
                RaiseEvent RefreshNeeded(MotivoRefresh.COBRANZAS)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Hot keys are attached to the form that contains tabRecibos. With agregarTodo set, key
    ''' handling and the basic hot keys are turned on; the NUEVO shortcut for a new receipt is
    ''' always added.
    ''' </summary>
    Private Sub ColocarHotKeys(agregarTodo As Boolean)
        If agregarTodo Then
            ClsEst.ManejarKeyDown(tabRecibos.FindForm, True)
            ClsEst.HotKeysBasicas(tabRecibos, tabRecibos.FindForm)
        End If
        ClsEst.AddHotKey(tabRecibos.FindForm, btnNuevoRecibo, "NUEVO", "Nuevo Recibo")
    End Sub
    ''' <summary>
    ''' Turns off the key handling that ColocarHotKeys(True) turned on for the hosting form.
    ''' </summary>
    Private Sub QuitarHotKeys()
        ClsEst.ManejarKeyDown(tabRecibos.FindForm, False)
    End Sub
    ''' <summary>
    ''' Reads the selection from tabRecibos's parent, which must be a TabControl for the cast to
    ''' succeed. Entering the tab reruns the search so the list is current, and leaving it removes
    ''' the hot keys.
    ''' </summary>
    Sub tbcPestanias_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tbcPestanias.SelectedIndexChanged
        If CType(Me.tabRecibos.Parent, TabControl).SelectedTab Is Me.tabRecibos Then
            btnBuscarRecibo_Click(Nothing, Nothing)
            ColocarHotKeys(True)
        Else
            QuitarHotKeys()
        End If
    End Sub
End Class
