' Runs bank reconciliation: loads an account's movements for a date range, lets the user mark each
' one as conciliated, and saves the result in one database transaction. The form has two modes,
' switched by Habilitar: a search mode with the filters enabled, and a conciliation mode with the
' grid's context menu, save and cancel enabled. Every change passes through the
' ClsBancoConciliacion instance in cls; its Movimiento property is kept on the grid's current row
' by dgvMovimientos_SelectionChanged, and most actions then call ResetBindings so that
' dgvMovimientos_DataBindingComplete repaints the rows and recomputes the pending total. Option
' Compare Text makes string =, <> and Like comparisons here case-insensitive.
Option Compare Text
Imports System.ComponentModel
Imports Telerik.Reporting
Imports modCuentas
Imports modEntities
Imports modEstilos
Imports modFunciones
Imports modReportes

Public Class FrmBancoConciliacion

    'Propiedades
    Private cls As New ClsBancoConciliacion
    Private clsBG As New ClsBancoGastos
    Private bgsMovimientos As New BindingSource
    ''' <summary>
    ''' Sum of (debe - haber) + v_ajuste over the movements marked in this session. Some handlers
    ''' adjust it step by step, and dgvMovimientos_DataBindingComplete recomputes it from the list.
    ''' </summary>
    Private Aconciliar As Decimal = 0
    ''' <summary>
    ''' Set while PintarGrilla or lklTodos_LinkClicked is running, so that
    ''' dgvMovimientos_DataBindingComplete does not repaint again partway through.
    ''' </summary>
    Dim _actualizandoVista As Boolean = False
    ''' <summary>
    ''' The row images are loaded from resources once, so each repaint reuses the same instances.
    ''' </summary>
    Dim _imagenVacio As Image = My.Resources.Resources.vacio
    Dim _imagenPredeterminado As Image = My.Resources.Resources.predeterminado
    Dim _imagenModif As Image = My.Resources.Resources.modif
    Dim _imagenBorrar As Image = My.Resources.Resources.borrar
    Private _datosCache As New Dictionary(Of Integer, String)

#Region "Formulario"
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Stores the caller's session in the shared ClsVariablesSesion.Instancia, which the styling,
    ''' dialogs and reports of this form read later.
    ''' </summary>
    Public Sub New(clsVarSes As ClsVariablesSesion)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ClsVariablesSesion.Instancia = clsVarSes
    End Sub
    ''' <summary>
    ''' Applies styles, binds the grid to the loaded movements, sets the default date range and
    ''' fills the bank and account combos. Then it enters search mode and removes any menu items the
    ''' user is not authorized to use.
    ''' </summary>
    Private Sub FrmBancoConciliacion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        ClsEstilo.AplicarPropiedad(lblFecha, "ForeColor", "colorResaltado")
        ClsEstilo.AplicarPropiedad(lblCuentaBancaria, "ForeColor", "colorResaltado")
        ClsEstilo.AplicarPropiedad(lblAConciliar, "ForeColor", "colorResaltado")

        dgvMovimientos.AutoGenerateColumns = False
        ' The list is sorted by id here and again in Filtrar, so the rows keep a stable order
        ' after each rebind.
        bgsMovimientos.DataSource = cls.lstMovimientos.OrderBy(Function(x) x.id).ToList
        dgvMovimientos.DataSource = bgsMovimientos
        ' Under Mono the grid raises no DataBindingComplete when its list is reset.
        AddHandler bgsMovimientos.ListChanged, Sub(s, ev) If ev.ListChangedType = ListChangedType.Reset Then dgvMovimientos_DataBindingComplete(dgvMovimientos, New DataGridViewBindingCompleteEventArgs(ev.ListChangedType))

        dtpDesde.Value = cls.get_FirstDay(DateTime.MinValue)
        dtpHasta.Value = ClsMain.FechaHoy

        ' ValueMember and DisplayMember are set before DataSource. Assigning DataSource can raise
        ' SelectedIndexChanged, and that handler pushes the selection into cls.
        With cbxBanco
            .ValueMember = "id"
            .DisplayMember = "nombre"
            .DataSource = cls.getBancos
        End With
        With cbxBancoCuenta
            .ValueMember = "id"
            .DisplayMember = "v_Descripcion"
            .DataSource = cls.getCuentasBancarias
        End With

        ' Starts in search mode. btnIniciar stays disabled until a search returns rows.
        Habilitar(False)
        GridFinder1.Grilla = dgvMovimientos
        ControlarAutorizaciones()
    End Sub

    ''' <summary>
    ''' Removes menu items instead of disabling them, so a user without a permission never sees the
    ''' option. cmsConciliacion_Opening only enables and disables the items that remain.
    ''' </summary>
    Private Sub ControlarAutorizaciones()
        If Not usuario_autorizado.EstaAutorizado("DESCONCILIAR MOVIMIENTO BANCARIO", "Permite desconciliar un movimiento bancario. Si no la posee, no se muestra la opción.", 0) Then
            cmsConciliacion.Items.Remove(btnDesconciliar)
        End If
        If Not usuario_autorizado.EstaAutorizado("MODIFICAR CONCEPTO GASTO BANCARIO", "Permite cambiar el concepto de un gasto bancario que aún no fue conciliado. Si no la posee, no se muestra la opción.", 0) Then
            btnModificarGasto.DropDownItems.Remove(btnModificarGastoConcepto)
        End If
        If Not usuario_autorizado.EstaAutorizado("MODIFICAR CENTRO COSTO GASTO BANCARIO", "Permite cambiar el centro de costos de un gasto bancario que aún no fue conciliado. Si no la posee, no se muestra la opción.", 0) Then
            btnModificarGasto.DropDownItems.Remove(btnModificarGastoCtroCosto)
        End If
        If Not usuario_autorizado.EstaAutorizado("MODIFICAR IMPORTE GASTO BANCARIO", "Permite cambiar el importe de un gasto bancario que aún no fue conciliado. Si no la posee, no se muestra la opción.", 0) Then
            btnModificarGasto.DropDownItems.Remove(btnModificarGastoImporte)
        End If
        If Not usuario_autorizado.EstaAutorizado("MODIFICAR COTIZACION GASTO BANCARIO", "Permite cambiar la Cotización o el importe en Pesos de un gasto bancario que aún no fue conciliado. Si no la posee, no se muestra la opción.", 0) Then
            btnModificarGasto.DropDownItems.Remove(btnModificarGastoCotizacion)
            btnModificarGasto.DropDownItems.Remove(btnModificarGastoPesos)
        End If
        If Not usuario_autorizado.EstaAutorizado("ELIMINAR GASTO BANCARIO", "Permite eliminar un gasto bancario que aún no fue conciliado. Si no la posee, no se muestra la opción.", 0) Then
            cmsConciliacion.Items.Remove(btnEliminarGasto)
        End If
        ' Runs after the four sub-item checks. If every sub-item was removed, the empty parent
        ' menu is removed as well.
        If btnModificarGasto.DropDownItems.Count = 0 Then
            cmsConciliacion.Items.Remove(btnModificarGasto)
        End If
        ' The separator only divides the expense options from the rest, so it goes when neither
        ' expense option is left.
        If Not cmsConciliacion.Items.Contains(btnModificarGasto) AndAlso Not cmsConciliacion.Items.Contains(btnEliminarGasto) Then
            cmsConciliacion.Items.Remove(btnSeparadorGastos)
        End If
    End Sub

    Private Sub dtp_Leave(sender As Object, e As EventArgs) Handles dtpDesde.Leave, dtpHasta.Leave

    End Sub

    ''' <summary>
    ''' Changing a filter does not reload anything. It only shows a warning on btnBuscar until
    ''' btnBuscar_Click clears it.
    ''' </summary>
    Private Sub dtp_ValueChanged(sender As Object, e As EventArgs) Handles dtpDesde.ValueChanged, dtpHasta.ValueChanged
        erpAdvertencia.SetError(btnBuscar, "Actualizar la búsqueda")
    End Sub
    ''' <summary>
    ''' Loads the accounts for the chosen bank, or clears them when no bank is selected. Reloading
    ''' the account combo then updates cls.Banco_SucursalCuenta through
    ''' cbxBancoCuenta_SelectedIndexChanged.
    ''' </summary>
    Private Sub cbxBanco_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxBanco.SelectedIndexChanged
        If cbxBanco.SelectedItem IsNot Nothing Then
            cls.Banco = cbxBanco.SelectedItem
            cbxBancoCuenta.DataSource = cls.getCuentasBancarias
        Else
            cls.Banco = Nothing
            cbxBancoCuenta.DataSource = Nothing
        End If
        erpAdvertencia.SetError(btnBuscar, "Actualizar la búsqueda")
    End Sub
    Private Sub cbxBancoCuenta_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxBancoCuenta.SelectedIndexChanged
        If cbxBancoCuenta.SelectedItem IsNot Nothing Then
            cls.Banco_SucursalCuenta = cbxBancoCuenta.SelectedItem
        Else
            cls.Banco_SucursalCuenta = Nothing
        End If
        erpAdvertencia.SetError(btnBuscar, "Actualizar la búsqueda")
    End Sub
#End Region

#Region "Conciliación"

    ''' <summary>
    ''' Each link acts as an on/off filter, and LinkVisited holds its state. The active state is
    ''' shown bold and one point larger; turning it off returns it to regular at the former size.
    ''' Filtrar reads both states.
    ''' </summary>
    Private Sub lklFiltros_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lklConciliadas.LinkClicked, lklPendientes.LinkClicked
        Dim lkl As LinkLabel = sender
        If lkl.LinkVisited Then
            lkl.Font = New Font(lkl.Font.FontFamily.Name, lkl.Font.Size - 1, FontStyle.Regular)
            lkl.LinkVisited = False
        Else
            lkl.Font = New Font(lkl.Font.FontFamily.Name, lkl.Font.Size + 1, FontStyle.Bold)
            lkl.LinkVisited = True
        End If
        lkl = Nothing
        Filtrar()
    End Sub

    ''' <summary>
    ''' Enters conciliation mode with the total reset to zero. cls.Banco_SucursalCuenta must already
    ''' be set by a search, because its currency symbol is used in the label.
    ''' </summary>
    Private Sub btnIniciar_Click(sender As Object, e As EventArgs) Handles btnIniciar.Click
        Aconciliar = 0
        lblAConciliar.Text = "Total a Conciliar: " & cls.Banco_SucursalCuenta.Moneda.simbolo & Aconciliar
        Habilitar(True)
        PintarGrilla()
    End Sub
    ''' <summary>
    ''' Edits the observation of the current movement's conciliation and marks that row "U" for the
    ''' save.
    ''' </summary>
    Private Sub btnObservacion_Click(sender As Object, e As EventArgs) Handles btnObservacion.Click
        Dim fi As New FrmIngresar("Operación: " & cls.Movimiento.v_concepto & ".", "Observación", cls.Movimiento.Banco_Conciliacion.observaciones, "V"c, 0D, True, True)
        If fi.ShowDialog = Windows.Forms.DialogResult.OK Then
            cls.Movimiento.Banco_Conciliacion.observaciones = fi.Tag
            cls.Movimiento.Banco_Conciliacion.EstadoFila = "U"c
            bgsMovimientos.ResetBindings(False)
        End If
    End Sub
    ''' <summary>
    ''' The adjustment entry is the proceso with id 0 in the movement's lstProceso. A second
    ''' adjustment therefore replaces the first instead of being added next to it.
    ''' </summary>
    Private Sub btnAjustar_Click(sender As Object, e As EventArgs) Handles btnAjustar.Click
        ' Taken before the list changes, so the old adjustment can be taken back out of
        ' Aconciliar.
        Dim vAjuste As Decimal = cls.Movimiento.v_ajuste

        Dim pAjuste = cls.Movimiento.Proceso.lstProceso.Find(Function(x) x.id = 0)
        Dim fa As New FrmAjusteAsiento(ClsVariablesSesion.Instancia, cls.Movimiento.Proceso, False, pAjuste)
        If fa.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Example: a movement already marked, with a previous adjustment of -5 and a new one
            ' of -3. Aconciliar first gains 5, then loses 3, so it ends 2 above its prior value.
            If pAjuste IsNot Nothing Then
                cls.Movimiento.Proceso.lstProceso.Remove(pAjuste)
                Aconciliar -= vAjuste
            End If
            ' A movement not yet marked also brings its net amount into the total, because saving
            ' an adjustment marks it conciliated today.
            If cls.Movimiento.Banco_Conciliacion.banco_conciliado = CDate("01/01/1900") Then
                Aconciliar += cls.Movimiento.debe - cls.Movimiento.haber
            End If

            cls.Movimiento.Proceso.lstProceso.Add(fa.Tag)
            Aconciliar += cls.Movimiento.v_ajuste

            cls.Movimiento.Banco_Conciliacion.banco_conciliado = ClsMain.FechaHoy
            With cls.Movimiento.Banco_Conciliacion
                ' The adjustment's observation is appended to the existing text, not written over
                ' it.
                .observaciones += CType(fa.Tag, proceso).observacion
            End With

            cls.CalcularSaldos()

            bgsMovimientos.ResetBindings(False)
        End If
    End Sub
    ''' <summary>
    ''' Changes the movement's date (vencimiento) and marks the movement conciliated today. If it
    ''' was not marked yet, its net plus adjustment is added to Aconciliar.
    ''' </summary>
    Private Sub ModificarFechaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles btnModificarFecha.Click
        Dim fi As New FrmIngresar("Ingrese la nueva fecha.", "Fecha", cls.Movimiento.vencimiento.Date, "F"c, 0D, True, True)
        If fi.ShowDialog = Windows.Forms.DialogResult.OK Then
            If cls.Movimiento.Banco_Conciliacion.banco_conciliado = CDate("01/01/1900") Then
                Aconciliar += (cls.Movimiento.debe - cls.Movimiento.haber) + cls.Movimiento.v_ajuste
            End If
            cls.Movimiento.Banco_Conciliacion.banco_conciliado = ClsMain.FechaHoy
            cls.Movimiento.vencimiento = fi.Tag
            cls.Movimiento.EstadoFila = "U"c
            bgsMovimientos.ResetBindings(False)
        End If
    End Sub

    ''' <summary>
    ''' Only for movements conciliated in an earlier session (usuario_id &gt; 0). It toggles: a
    ''' conciliated one gets the 01/01/1900 "not conciliated" date and state "D"; otherwise the date
    ''' is recovered through cls.getFechaConciliado and the state is cleared.
    ''' </summary>
    Private Sub btnDesconciliar_Click(sender As Object, e As EventArgs) Handles btnDesconciliar.Click
        With cls.Movimiento.Banco_Conciliacion
            If .usuario_id > 0 Then
                If .banco_conciliado <> CDate("01/01/1900") Then
                    .banco_conciliado = CDate("01/01/1900")
                    .EstadoFila = "D"c
                Else
                    .banco_conciliado = cls.getFechaConciliado(cls.Movimiento.Banco_Conciliacion)
                    .EstadoFila = Nothing
                End If
                cls.CalcularSaldos()
                bgsMovimientos.ResetBindings(False)
                ' Shows or removes the "Desconciliado" icon on the current row, following the new
                ' EstadoFila.
                Me.setColImagen(dgvMovimientos.CurrentRow)
            End If
        End With
    End Sub
    ''' <summary>
    ''' The mode is picked from the button text, which cmsConciliacion_Opening sets to "Deshacer
    ''' Rechazo de Cheque" or "Rechazar Cheque" for the current movement.
    ''' </summary>
    Private Sub btnRechazarCheque_Click(sender As Object, e As EventArgs) Handles btnRechazarCheque.Click
        If btnRechazarCheque.Text.ToLower().Contains("deshacer") Then
            cls.DeshacerRechazoCheque()
            Filtrar()
        Else
            Dim c = cls.Movimiento
            ' Offers only third-party cheques that still carry the 01/01/1900 "not rejected" date.
            Dim lstCheques = c.BancoOperacion.lst_BancoOperacionCheque.FindAll(Function(x) x.vPertenece = "TERCERO" And x.Cheque.rechazado = CDate("01/01/1900"))

            cls.BancoOperacionCheque = Nothing
            Dim fi As New FrmIngresar("Seleccione el cheque que fue rechazado.", "Cheque", lstCheques, "cheque_id", "v_comprobante", "")
            If fi.ShowDialog() = Windows.Forms.DialogResult.OK Then
                cls.BancoOperacionCheque = fi.Tag
            Else
                Exit Sub
            End If

            ' If RechazarCheque returns False, the movement is left unmarked and the grid is not
            ' refiltered.
            If Not cls.RechazarCheque(cls.BancoOperacionCheque) Then Exit Sub

            cls.Movimiento.Banco_Conciliacion.banco_conciliado = ClsMain.FechaHoy
            cls.Movimiento.Banco_Conciliacion.EstadoFila = "U"c

            Filtrar()
            c = Nothing
        End If

    End Sub

    ''' <summary>
    ''' In search mode every item is disabled except printing, and printing needs a linked bank
    ''' operation (id &gt; 0). In conciliation mode, items are enabled only for movements not
    ''' conciliated in an earlier session (usuario_id = 0). The menu is not opened when no row is
    ''' current.
    ''' </summary>
    Private Sub cmsConciliacion_Opening(sender As Object, e As CancelEventArgs) Handles cmsConciliacion.Opening
        If gbxBuscar.Enabled Then
            For Each mitem As ToolStripItem In cmsConciliacion.Items
                mitem.Enabled = False
            Next
            If dgvMovimientos.CurrentRow IsNot Nothing Then
                cmsConciliacion.Enabled = True
                btnImprimir.Enabled = cls.Movimiento.BancoOperacion.id > 0
            End If
        Else
            If dgvMovimientos.CurrentRow IsNot Nothing Then
                With cls.Movimiento.Banco_Conciliacion
                    For Each mitem As ToolStripItem In cmsConciliacion.Items
                        mitem.Enabled = (.usuario_id = 0)
                    Next
                    btnImprimir.Enabled = cls.Movimiento.BancoOperacion.id > 0
                    ' Earlier-session movements can only be unconciliated or re-conciliated, and
                    ' the button text tells which one the click will do.
                    If .usuario_id > 0 Then
                        btnDesconciliar.Enabled = True
                        If .banco_conciliado = CDate("01/01/1900") Then
                            btnDesconciliar.Text = "Volver a Conciliado"
                        Else
                            btnDesconciliar.Text = "Desconciliar"
                        End If
                    Else
                        btnDesconciliar.Enabled = False
                        If cls.Movimiento.Proceso.lstProceso.Exists(Function(x) x.id = 0) Then
                            btnAjustar.Text = "Modificar Ajuste"
                        Else
                            btnAjustar.Text = "Realizar Ajuste"
                        End If
                        If .observaciones <> "" Then
                            btnObservacion.Text = "Modificar Observaciones"
                            btnObservacion.Image = My.Resources.Resources.modif
                        Else
                            btnObservacion.Text = "Agregar Observaciones"
                            btnObservacion.Image = My.Resources.Resources.add
                        End If
                        btnRechazarCheque.Visible = False
                        ' Movements with a bank operation offer rejection when they carry a
                        ' third-party cheque. A movement with id 0 whose cheque is already
                        ' rejected offers to undo the rejection instead.
                        If cls.Movimiento.BancoOperacion.id > 0 Then
                            btnRechazarCheque.Visible = cls.Movimiento.BancoOperacion.lst_BancoOperacionCheque.Exists(Function(x) x.Cheque.pertenece = "TERCERO")
                            btnRechazarCheque.Text = "Rechazar Cheque"
                        ElseIf cls.Movimiento.id = 0 And cls.Movimiento.ChequeMovimiento.Cheque.rechazado <> CDate("01/01/1900") Then
                            btnRechazarCheque.Visible = True
                            btnRechazarCheque.Text = "Deshacer Rechazo de Cheque"
                        End If
                        btnSeparadorCheque.Visible = btnRechazarCheque.Visible
                        With cls.Movimiento
                            ' Expense options need a linked expense line (id > 0). The cost center
                            ' can only be changed on lines typed by gasto_tipo, not by impuesto.
                            If .BancoGastoLinea.id = 0 Then
                                btnModificarGasto.Enabled = False
                                btnEliminarGasto.Enabled = False
                            Else
                                btnModificarGastoCtroCosto.Enabled = (.BancoGastoLinea.gasto_tipo_id > 0)
                            End If
                        End With
                    End If
                End With
            Else
                e.Cancel = True
            End If

        End If

    End Sub

    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        modFunciones.FuncUtiles.DataGridView2Excel(dgvMovimientos)
    End Sub

    ''' <summary>
    ''' Records one or more rejected cheques chosen in DlgCheque. All of them are written in one
    ''' transaction, so if one fails none is kept.
    ''' </summary>
    Private Sub btnIngresarCheque_Click(sender As Object, e As EventArgs) Handles btnIngresarCheque.Click

        Dim dlg As New DlgCheque(cls.Banco_SucursalCuenta, Nothing, True, True, False, ClsVariablesSesion.Instancia)
        If dlg.ShowDialog = DialogResult.OK Then
            Dim lstCheques As New List(Of cheque)
            Dim msg As String = "¿Confirma que desea ingresar "
            ' The dialog's Tag is either a single cheque or a list of cheques. Both cases end in
            ' lstCheques, and the confirmation text is built to match.
            If TypeOf dlg.Tag Is cheque Then
                lstCheques.Add(dlg.Tag)
                msg &= "el cheque Nro " & CType(dlg.Tag, cheque).nro_cheque
            ElseIf TypeOf dlg.Tag Is List(Of cheque) Then
                msg &= "los cheques Nro "
                For Each c As cheque In dlg.Tag
                    lstCheques.Add(c)
                    msg &= c.nro_cheque & ", "
                Next
                ' Removes the ", " left after the last cheque number, so for example "Nro 12, 15,
                ' " becomes "Nro 12, 15".
                If msg.EndsWith(", ") Then
                    msg = msg.Substring(0, msg.Length - 2)
                End If
            End If
            msg &= "?"
            If MessageBox.Show(msg, "Ingresar Cheques Rechazados", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                Dim exito As Boolean = False
                ' The transaction must be started before IngresarChequeRechazado, since gettrn is
                ' used to commit or roll back. The exito flag means the success message appears
                ' only after the commit.
                cls.IniciarTrn()
                Try
                    For Each c As cheque In lstCheques
                        cls.IngresarChequeRechazado(c)
                    Next
                    cls.gettrn.Commit()
                    exito = True
                Catch ex As Exception
                    cls.gettrn.Rollback()
                    MessageBox.Show("Ha ocurrido un error." & vbNewLine & ex.Message)
                End Try
                If exito Then
                    MessageBox.Show("Los datos se han guardado con éxito", "Éxito")
                End If
            End If
        End If

    End Sub

    Private Sub FrmBancoConciliacion_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F3 Then
            GridFinder1.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the operation report for the current movement's bank operation in a modeless window.
    ''' </summary>
    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        Dim frm As New FrmConsultaReports
        Dim rpt As New modReportes.rptBancoOperacion(ClsVariablesSesion.Instancia)
        rpt.CargarDatos(cls.Movimiento.BancoOperacion)
        frm.ReportViewer1.Report = rpt
        frm.ReportViewer1.RefreshReport()
        frm.Show()
    End Sub

    ''' <summary>
    ''' The Cotización and Pesos options are hidden when the expense account's moneda_id is 1, and
    ''' shown for any other currency.
    ''' </summary>
    Private Sub btnModificarGasto_DropDownOpening(sender As Object, e As EventArgs) Handles btnModificarGasto.DropDownOpening
        If cls.Movimiento.BancoGastoLinea.Banco_gasto.Banco_sucursal_cuenta.Cuenta.moneda_id = 1 Then
            btnModificarGastoCotizacion.Visible = False
            btnModificarGastoPesos.Visible = False
        Else
            btnModificarGastoCotizacion.Visible = True
            btnModificarGastoPesos.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' The concept is a gasto tipo when gasto_tipo_id &gt; 0, otherwise an impuesto when
    ''' impuesto_id &gt; 0. A line with neither leaves the handler without opening the dialog.
    ''' </summary>
    Private Sub btnModificarGastoConcepto_Click(sender As Object, e As EventArgs) Handles btnModificarGastoConcepto.Click
        With cls.Movimiento
            Dim lst As IList
            Dim valueMember As String
            Dim displayMember As String
            Dim seleccionado As String

            If .BancoGastoLinea.gasto_tipo_id > 0 Then
                valueMember = "id"
                displayMember = "descripcion"
                ' Without wildcards, Like here matches "GASTOS BANCARIOS" exactly but ignoring
                ' case, because of Option Compare Text.
                lst = ClsEnumerados.Instancia.lst_Gasto_tipo.Where(Function(gt) gt.pertenece Like "GASTOS BANCARIOS").OrderBy(Function(gt) gt.descripcion).ToList
                seleccionado = .BancoGastoLinea.gasto_tipo_id
            ElseIf .BancoGastoLinea.impuesto_id > 0 Then
                valueMember = "id"
                displayMember = "v_nombre"
                lst = ClsEnumerados.Instancia.lst_impuesto.Where(Function(i) i.tipo = "CREDITO").ToList
                seleccionado = .BancoGastoLinea.impuesto_id
            Else
                Exit Sub
            End If
            Dim frm As New FrmIngresar("Indique el concepto correcto:", "Modificar Concepto", lst, valueMember, displayMember, seleccionado)
            Dim rta As DialogResult = frm.ShowDialog
            If rta = DialogResult.OK Then
                If .BancoGastoLinea.gasto_tipo_id > 0 Then
                    .BancoGastoLinea.Gasto_tipo = frm.Tag
                    .BancoGastoLinea.gasto_tipo_id = .BancoGastoLinea.Gasto_tipo.id
                Else
                    .BancoGastoLinea.Impuesto = frm.Tag
                    .BancoGastoLinea.impuesto_id = .BancoGastoLinea.Impuesto.id
                End If
                .BancoGastoLinea.EstadoFila = "U"c
                ' Refreshes the movement's comprobante so the grid shows the new concept name.
                .comprobante = .BancoGastoLinea.v_tipo_o_impuesto

                setColImagen(dgvMovimientos.CurrentRow)
                dgvMovimientos.Refresh()
            End If
        End With

    End Sub

    ''' <summary>
    ''' Replaces the expense line's cost center with the chosen entity, keeping centro_costo_id in
    ''' step with the object.
    ''' </summary>
    Private Sub btnModificarGastoCtroCosto_Click(sender As Object, e As EventArgs) Handles btnModificarGastoCtroCosto.Click
        With cls.Movimiento
            Dim frm As New FrmIngresar("Indique el centro de costos:", "Modificar Centro de Costos", ClsEnumerados.Instancia.lstCentroCostos, "entidad_id", "nombre", .BancoGastoLinea.centro_costo_id)
            Dim rta As DialogResult = frm.ShowDialog
            If rta = Windows.Forms.DialogResult.OK Then
                .BancoGastoLinea.CentroCosto = frm.Tag
                .BancoGastoLinea.centro_costo_id = .BancoGastoLinea.CentroCosto.entidad_id
                .BancoGastoLinea.EstadoFila = "U"c
                setColImagen(dgvMovimientos.CurrentRow)
                dgvMovimientos.Refresh()
            End If
        End With

    End Sub

    ''' <summary>
    ''' The old importe is kept so it can be restored if the user cancels the follow-up currency
    ''' update.
    ''' </summary>
    Private Sub btnModificarGastoImporte_Click(sender As Object, e As EventArgs) Handles btnModificarGastoImporte.Click
        With cls.Movimiento
            Dim imp As Decimal = .BancoGastoLinea.importe
            Dim frm As New FrmIngresar("Indique el importe correcto:", "Modificar Importe", .BancoGastoLinea.importe, "D"c, 0D, True, True)
            Dim rta As DialogResult = frm.ShowDialog
            If rta = Windows.Forms.DialogResult.OK Then
                Dim vImp As Decimal = frm.Tag
                .BancoGastoLinea.importe = vImp
                ' A changed amount on an account with moneda_id other than 1 also needs a new
                ' quote or pesos amount. Cancelling that step undoes the importe change and leaves
                ' the line's state as it was.
                If imp <> vImp Then
                    If Not VerificarActualizarCotizacion() Then
                        .BancoGastoLinea.importe = imp
                        Exit Sub
                    End If
                End If
                .BancoGastoLinea.EstadoFila = "U"c
                ' The new importe goes to whichever side, debe or haber, was nonzero, and the
                ' other side is set to zero. If both were zero, neither is changed.
                If .debe <> 0 Then
                    .debe = .BancoGastoLinea.importe
                    .haber = 0
                ElseIf .haber <> 0 Then
                    .haber = .BancoGastoLinea.importe
                    .debe = 0
                End If
                setColImagen(dgvMovimientos.CurrentRow)
                dgvMovimientos.Refresh()
            End If
        End With

    End Sub

    ''' <summary>
    ''' Returns True straight away when moneda_id is 1. Otherwise it asks whether to enter the quote
    ''' or the pesos amount, calls that handler directly and returns its result. Cancel returns
    ''' False.
    ''' </summary>
    Private Function VerificarActualizarCotizacion() As Boolean
        With cls.Movimiento
            If .BancoGastoLinea.Banco_gasto.Banco_sucursal_cuenta.Cuenta.moneda_id <> 1 Then
                Dim fc As New FrmConfirmar(String.Format("Como modificó el importe en la moneda {0}, deberá actualizar la Cotización o el Importe en Pesos. El otro dato será recalculado.", .BancoGastoLinea.Banco_gasto.Banco_sucursal_cuenta.Cuenta.Moneda.nombre), "Elija el valor a informar.", MessageBoxButtons.YesNoCancel, DialogResult.Yes, False, False)
                fc.SetTextoBoton1("Cotización")
                fc.SetTextoBoton2("Pesos")
                fc.SetTextoBoton3("Cancelar")
                Select Case fc.ShowDialog()
                    Case Windows.Forms.DialogResult.Yes
                        Dim c = .BancoGastoLinea.vCotizacionAdic
                        Return btnModificarGastoCotizacion_Click(Nothing, Nothing)
                    Case Windows.Forms.DialogResult.No
                        Dim c = .BancoGastoLinea.vImportePesosAdic
                        Return btnModificarGastoPesos_Click(Nothing, Nothing)
                    Case Else
                        Return False
                End Select
            Else
                Return True
            End If
        End With

    End Function

    ''' <summary>
    ''' Also callable from VerificarActualizarCotizacion, which is why it returns whether the user
    ''' confirmed. The pesos amount is recomputed from importe and the new quote, rounded to 4
    ''' decimals away from zero.
    ''' </summary>
    Private Function btnModificarGastoCotizacion_Click(sender As Object, e As EventArgs) As Boolean Handles btnModificarGastoCotizacion.Click
        With cls.Movimiento
            Dim frm As New FrmIngresar("Indique la cotización correcta. Se actualizará el valor en Pesos según el dato ingresado.", "Modificar Cotización", .BancoGastoLinea.vCotizacionAdic, "D"c, 0D, True, True)
            Dim rta As DialogResult = frm.ShowDialog
            If rta = Windows.Forms.DialogResult.OK Then
                .BancoGastoLinea.vCotizacionAdic = frm.Tag
                .BancoGastoLinea.vImportePesosAdic = Math.Round(moneda.Cotizar(.BancoGastoLinea.importe, .BancoGastoLinea.vCotizacionAdic), 4, MidpointRounding.AwayFromZero)
                .BancoGastoLinea.EstadoFila = "U"c
                setColImagen(dgvMovimientos.CurrentRow)
                dgvMovimientos.Refresh()
                Return True
            Else
                Return False
            End If
        End With

    End Function
    ''' <summary>
    ''' Also callable from VerificarActualizarCotizacion. It stores the pesos amount and derives the
    ''' quote as pesos / importe, rounded to 4 decimals away from zero. Example: 1000 / 3 gives
    ''' 333.3333.
    ''' </summary>
    Private Function btnModificarGastoPesos_Click(sender As Object, e As EventArgs) As Boolean Handles btnModificarGastoPesos.Click
        With cls.Movimiento
            Dim frm As New FrmIngresar("Indique el importe en Pesos. Se actualizará el valor de la Cotización según el dato ingresado.", "Modificar Importe en Pesos", .BancoGastoLinea.vImportePesosAdic, "D"c, 0D, True, True)
            Dim rta As DialogResult = frm.ShowDialog
            If rta = Windows.Forms.DialogResult.OK Then
                .BancoGastoLinea.vImportePesosAdic = frm.Tag
                ' Guards the division. With importe 0 the quote is set to 0.
                If .BancoGastoLinea.importe <> 0 Then
                    .BancoGastoLinea.vCotizacionAdic = Math.Round(.BancoGastoLinea.vImportePesosAdic / .BancoGastoLinea.importe, 4, MidpointRounding.AwayFromZero)
                Else
                    .BancoGastoLinea.vCotizacionAdic = 0
                End If
                .BancoGastoLinea.EstadoFila = "U"c
                setColImagen(dgvMovimientos.CurrentRow)
                dgvMovimientos.Refresh()
                Return True
            Else
                Return False
            End If
        End With

    End Function

    ''' <summary>
    ''' Only flags the expense line "D" and shows its icon. The line stays in the grid.
    ''' </summary>
    Private Sub btnEliminarGasto_Click(sender As Object, e As EventArgs) Handles btnEliminarGasto.Click
        If MessageBox.Show("¿Está seguro de que desea eliminar el gasto?", "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            cls.Movimiento.BancoGastoLinea.EstadoFila = "D"c
            setColImagen(dgvMovimientos.CurrentRow)
            dgvMovimientos.Refresh()
        End If
    End Sub

#End Region

#Region "Grilla"
    ''' <summary>
    ''' F12 opens the internal operation report for the current movement's proceso.
    ''' </summary>
    Private Sub dgvMovimientos_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvMovimientos.KeyDown
        If e.KeyCode = Keys.F12 Then
            If dgvMovimientos.CurrentRow IsNot Nothing Then
                ClsReportes.reporteOperacionInterna(cls.Movimiento.Proceso, ClsVariablesSesion.Instancia)
            End If
        End If
    End Sub

    ''' <summary>
    ''' True enters conciliation mode, False returns to search mode. The two modes swap which
    ''' controls are enabled, and the filter links turn red and green only while conciliating.
    ''' </summary>
    Private Sub Habilitar(valor As Boolean)
        gbxBuscar.Enabled = Not valor
        cmsConciliacion.Enabled = valor
        ' Starting needs rows and search mode.
        btnIniciar.Enabled = bgsMovimientos.Count > 0 And Not valor
        btnGuardar.Enabled = valor
        btnCancelar.Enabled = valor
        lklTodos.Enabled = valor
        btnCerrar.Enabled = Not valor
        btnIngresarCheque.Enabled = Not valor
        lblAConciliar.Visible = valor
        lblCantAConc.Visible = valor

        If valor Then
            lklPendientes.LinkColor = Color.Tomato
            lklConciliadas.LinkColor = Color.LightGreen
            lklPendientes.VisitedLinkColor = Color.Tomato
            lklConciliadas.VisitedLinkColor = Color.LightGreen
        Else
            lklPendientes.LinkColor = Color.Black
            lklConciliadas.LinkColor = Color.Black
            lklPendientes.VisitedLinkColor = Color.White
            lklConciliadas.VisitedLinkColor = Color.White
        End If

    End Sub
    ''' <summary>
    ''' Persists every pending change in one transaction. After a commit, btnCancelar_Click runs
    ''' with a Nothing sender, which skips its prompt, goes back to search mode and reloads.
    ''' </summary>
    Private Sub btnGuardar_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click
        If MessageBox.Show("¿Desea guardar los cambios?", "Confirmación", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Dim exito As Boolean = False
            cls.IniciarTrn()
            Try
                cls.PersistirBancoConciliacion()
                cls.gettrn.Commit()
                exito = True
            Catch ex As Exception
                cls.gettrn.Rollback()
                MessageBox.Show("Ha ocurrido un error al intentar guardar los datos." & vbNewLine & vbNewLine & ex.Message)
            End Try
            If exito Then
                MessageBox.Show("Los datos se han guardado con éxito.", "Éxito")
                btnCancelar_Click(Nothing, Nothing)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The confirmation is asked only when the user clicks Cancel. Calls from code, such as after
    ''' saving, go straight to the reset and the new search.
    ''' </summary>
    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        If sender IsNot btnCancelar OrElse MessageBox.Show("¿Desea descartar los cambios?", "Confirmación", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Aconciliar = 0
            Habilitar(False)
            btnBuscar_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Recolors every row from its conciliation state, and shows colImagen only if at least one row
    ''' has a state icon.
    ''' </summary>
    Private Sub PintarGrilla()

        Try
            ' Stops the DataBindingComplete handler from running again while the cells here are
            ' being written.
            _actualizandoVista = True
            Me.colImagen.Visible = False
            Dim hayImagen As Boolean = False

            Dim colorImagenVacia = System.Drawing.ColorTranslator.FromOle(RGB(64, 64, 64))
            Dim colorImagenVaciaS = System.Drawing.ColorTranslator.FromOle(RGB(84, 84, 84))
            Dim colorLabel = System.Drawing.ColorTranslator.FromOle(RGB(240, 204, 0))
            Me.dgvMovimientos.SuspendLayout()
            ' Each row first gets the dark base colors, so a row that changes state does not keep
            ' colors from the previous paint.
            For Each r As DataGridViewRow In Me.dgvMovimientos.Rows
                r.DefaultCellStyle.ForeColor = Drawing.Color.White
                r.DefaultCellStyle.SelectionForeColor = colorLabel

                r.DefaultCellStyle.BackColor = colorImagenVacia
                r.DefaultCellStyle.SelectionBackColor = colorImagenVaciaS


                With CType(r.DataBoundItem, libro_diario_av).Banco_Conciliacion
                    Dim Conciliado As Boolean = .banco_conciliado <> CDate("01/01/1900")

                    ' Any row whose date differs from 01/01/1900 counts as conciliated. In
                    ' conciliation mode, rows from earlier sessions (usuario_id > 0) get green
                    ' text and a tooltip with the date, rows marked now get a green background,
                    ' and unmarked rows get red text.
                    If Conciliado Then
                        r.Cells(Me.colConciliado.Name).Value = _imagenPredeterminado
                        If Me.btnGuardar.Enabled Then
                            If .usuario_id > 0 Then
                                r.DefaultCellStyle.ForeColor = System.Drawing.Color.LightGreen
                                r.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.LightGreen
                                r.Cells(Me.colConciliado.Name).ToolTipText = "Conciliado: " & .banco_conciliado

                            Else
                                r.DefaultCellStyle.BackColor = System.Drawing.Color.Green
                                r.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.Green
                            End If
                        End If
                    Else
                        r.Cells(Me.colConciliado.Name).Value = Me._imagenVacio
                        If Me.btnGuardar.Enabled Then
                            r.DefaultCellStyle.ForeColor = System.Drawing.Color.Tomato
                            r.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Tomato
                        End If
                    End If
                End With
                If setColImagen(r) Then
                    hayImagen = True
                End If
            Next
            colImagen.Visible = hayImagen
            Me.dgvMovimientos.ResumeLayout()
        Finally
            _actualizandoVista = False
        End Try
    End Sub
    ''' <summary>
    ''' Sets the state icon of one row and returns True if an icon other than the empty one was
    ''' shown. Errors are written to debug output and the row keeps whatever was set before the
    ''' error.
    ''' </summary>
    Private Function setColImagen(r As DataGridViewRow) As Boolean
        Dim res As Boolean = False
        Try
            If r IsNot Nothing Then
                r.Cells(colImagen.Index).Value = _imagenVacio
                r.Cells(colImagen.Index).ToolTipText = ""
                Dim l As libro_diario_av = r.DataBoundItem
                Dim row As Integer = r.Index
                ' Expense lines show a modified or deleted icon. The check on
                ' Banco_Conciliacion.EstadoFila comes after it, so "Desconciliado" wins when both
                ' apply.
                If l.BancoGastoLinea.id > 0 Then
                    If l.BancoGastoLinea.EstadoFila = "U" Then
                        r.Cells(colImagen.Index).Value = btnModificarGasto.Image
                        r.Cells(colImagen.Index).ToolTipText = "Gasto modificado"
                        res = True
                    ElseIf l.BancoGastoLinea.EstadoFila = "D" Then
                        r.Cells(colImagen.Index).Value = btnEliminarGasto.Image
                        r.Cells(colImagen.Index).ToolTipText = "Gasto eliminado"
                        res = True
                    End If
                End If
                If l.Banco_Conciliacion.EstadoFila = "D" Then
                    r.Cells(colImagen.Index).Value = btnDesconciliar.Image
                    r.Cells(colImagen.Index).ToolTipText = "Desconciliado"
                    res = True
                End If
                l = Nothing
            End If
        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine("Error en setColImagen: " & ex.Message)
        End Try

        Return res
    End Function
    ''' <summary>
    ''' Rebinds the grid to the movements allowed by the two filter links, repaints the rows, and
    ''' tries to keep the same row index current.
    ''' </summary>
    Private Sub Filtrar()
        Try
            dgvMovimientos.SuspendLayout()
            Dim selectedRowIndex As Integer = -1

            If Me.dgvMovimientos.CurrentRow IsNot Nothing Then
                selectedRowIndex = Me.dgvMovimientos.CurrentRow.Index
            End If

            ' A movement is kept if the Conciliadas filter is on and usuario_id > 0, or the
            ' Pendientes filter is on and usuario_id = 0. With both filters off the list is empty.
            Dim lst = cls.lstMovimientos.Where(Function(mov) (lklConciliadas.LinkVisited AndAlso mov.Banco_Conciliacion.usuario_id > 0) OrElse (lklPendientes.LinkVisited AndAlso mov.Banco_Conciliacion.usuario_id = 0)).ToList
            ' Under Mono a position past the end of the new list breaks the grid's reset.
            bgsMovimientos.Position = 0
            bgsMovimientos.DataSource = lst.OrderBy(Function(x) x.id).ToList
            lblCantidad.Text = "Cant. Operaciones: " & lst.Count
            btnIniciar.Enabled = lst.Count > 0 And gbxBuscar.Enabled
            PintarGrilla()

            ' Goes back to the former row index if it still exists, otherwise to the first row.
            ' The cell used is in the first visible column.
            If selectedRowIndex >= 0 AndAlso selectedRowIndex < dgvMovimientos.Rows.Count Then
                Me.dgvMovimientos.CurrentCell = Me.dgvMovimientos.Rows(selectedRowIndex).Cells(FirstVisibleColumnIndex())
            ElseIf Me.dgvMovimientos.Rows.Count > 0 Then
                Me.dgvMovimientos.CurrentCell = Me.dgvMovimientos.Rows(0).Cells(FirstVisibleColumnIndex())
            End If

        Finally
            Me.dgvMovimientos.ResumeLayout()
        End Try

    End Sub

    ''' <summary>
    ''' Throws when no column is visible, because a hidden column's cell cannot be made current.
    ''' </summary>
    Private Function FirstVisibleColumnIndex() As Integer
        For Each col As DataGridViewColumn In Me.dgvMovimientos.Columns
            If col.Visible Then
                Return col.Index
            End If
        Next
        Throw New InvalidOperationException("No hay columnas visibles.")
    End Function

    ''' <summary>
    ''' Runs after each rebind or reset: it repaints, and in conciliation mode recomputes the total
    ''' and count of movements marked now. Example: two marked rows with debe 100, and with haber 40
    ''' and ajuste -5, give 100 + (-40 - 5) = 55.
    ''' </summary>
    Private Sub dgvMovimientos_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvMovimientos.DataBindingComplete
        If Me._actualizandoVista Then Exit Sub

        PintarGrilla()

        If Me.btnGuardar.Enabled Then
            ' Only rows marked in this session count, meaning a set date with usuario_id = 0.
            ' Earlier-session rows are left out.
            Dim lmov = cls.lstMovimientos.FindAll(Function(x) x.Banco_Conciliacion.banco_conciliado <> CDate("01/01/1900") And x.Banco_Conciliacion.usuario_id = 0)
            Me.Aconciliar = lmov.Sum(Function(x) (x.debe - x.haber) + x.v_ajuste)
            Me.lblAConciliar.Text = "Total a Conciliar: " & cls.Banco_SucursalCuenta.Moneda.simbolo & Aconciliar
            Me.lblCantAConc.Text = "A Conciliar: " & lmov.Count

        End If

    End Sub


    ''' <summary>
    ''' Keeps cls.Movimiento on the row at the binding position, or sets it to Nothing when there is
    ''' none. Every menu action depends on this.
    ''' </summary>
    Private Sub dgvMovimientos_SelectionChanged(sender As Object, e As EventArgs) Handles dgvMovimientos.SelectionChanged
        If bgsMovimientos.Position = -1 And cls.Movimiento Is Nothing Then Exit Sub

        If bgsMovimientos.Position > -1 Then
            cls.Movimiento = bgsMovimientos(bgsMovimientos.Position)
        Else
            cls.Movimiento = Nothing
        End If
    End Sub


    ''' <summary>
    ''' In conciliation mode, clicking a data cell in the conciliado column toggles that movement
    ''' between marked today and the 01/01/1900 date. Header clicks, where RowIndex is -1, are
    ''' ignored.
    ''' </summary>
    Private Sub dgvMovimientos_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvMovimientos.CellClick
        If Not Me.gbxBuscar.Enabled AndAlso e.ColumnIndex = Me.colConciliado.Index AndAlso e.RowIndex >= 0 Then
            ' Ya estamos en el evento CellClick. Verificamos si la celda clickeada es la imagen.

            Dim l As banco_conciliacion = CType(Me.cls.Movimiento, libro_diario_av).Banco_Conciliacion
            ' Movements conciliated in an earlier session cannot be toggled here. They use
            ' btnDesconciliar instead.
            If l.usuario_id = 0 Then
                Me.dgvMovimientos.SuspendLayout()
                Try
                    If l.banco_conciliado = CDate("01/01/1900") Then
                        l.banco_conciliado = ClsMain.FechaHoy
                    Else
                        l.banco_conciliado = CDate("01/01/1900")
                    End If
                    Me.cls.CalcularSaldos()
                    setColImagen(dgvMovimientos.Rows(e.RowIndex))
                    dgvMovimientos.InvalidateRow(e.RowIndex)

                    Me.bgsMovimientos.ResetBindings(False)
                Finally
                    Me.dgvMovimientos.ResumeLayout()
                End Try
            End If
            l = Nothing

        End If
    End Sub
#End Region


    ''' <summary>
    ''' Inverts the mark of every movement in the grid not conciliated in an earlier session; it
    ''' does not set them all the same way. This leaves cls.Movimiento on the last row.
    ''' </summary>
    Private Sub lklTodos_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lklTodos.LinkClicked
        Me.dgvMovimientos.SuspendLayout()
        Try
            Me._actualizandoVista = True
            For i As Integer = 0 To Me.dgvMovimientos.Rows.Count - 1
                cls.Movimiento = Me.dgvMovimientos.Rows(i).DataBoundItem
                With cls.Movimiento.Banco_Conciliacion
                    If .usuario_id = 0 Then
                        If .banco_conciliado = CDate("01/01/1900") Then
                            .banco_conciliado = ClsMain.FechaHoy
                        Else
                            .banco_conciliado = CDate("01/01/1900")
                        End If
                    End If
                End With
            Next
            cls.CalcularSaldos()
        Finally
            Me._actualizandoVista = False
            Me.dgvMovimientos.ResumeLayout()
            ' Runs after _actualizandoVista is cleared, so the reset's DataBindingComplete
            ' repaints the rows once and recomputes the total.
            Me.bgsMovimientos.ResetBindings(False)
        End Try

    End Sub

    ''' <summary>
    ''' Reloads the movements of the selected account for the date range, shows the account and its
    ''' opening balances rounded to 2 decimals, and returns to search mode with the current filters
    ''' applied.
    ''' </summary>
    Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click

        Me.dgvMovimientos.SuspendLayout()

        Try
            ' Uses cls.Banco_SucursalCuenta, which the account combo sets, and its Moneda for the
            ' symbol in the labels.
            cls.CargarMovimientosBanco(dtpDesde.Value, dtpHasta.Value)
            Me.lblCuentaBancaria.Text = Me.cls.Banco_SucursalCuenta.v_DescripcionLarga
            Dim moneda = cls.Banco_SucursalCuenta.Moneda
            Me.lblFecha.Text = "Saldo al " & dtpDesde.Value & ": "
            Me.lblSaldoConcil.Text = moneda.simbolo & Math.Round(Me.cls.saldoIniConcil, 2)
            Me.lblSaldoSist.Text = moneda.simbolo & Math.Round(Me.cls.saldoIni, 2)
            moneda = Nothing

            ' Search mode must be set before Filtrar, because Filtrar enables btnIniciar only
            ' while gbxBuscar is enabled.
            Habilitar(False)

            Filtrar()
            ' Repeats the value set in Filtrar, since the search box is enabled at this point.
            btnIniciar.Enabled = (bgsMovimientos.Count > 0)
            erpAdvertencia.SetError(Me.btnBuscar, Nothing)
        Finally
            Me.dgvMovimientos.ResumeLayout()
        End Try
    End Sub

End Class
