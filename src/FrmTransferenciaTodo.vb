' A Windows Forms dialog that builds and saves a cash-box movement. By default the movement is a
' transfer of funds to another branch; when tipoOperacion is APERTURA, CIERRE or ARQUEO it is an
' opening, closing or count instead. All state is held in
' Cls.Transferencia.lst_TransferenciaLinea. Cash lines are shown in dgvEfectivo through
' bgsEfectivo, and cheque, coupon, voucher and transfer-to-render lines are shown in dgvLineas
' through bgsLineas. The Shown event loads the origin box, balances and destination branches, and
' the search buttons add document lines through dialogs. The accept button validates, copies the
' form data onto each line's caja_forma_pago and persists everything in one transaction. Option
' Compare Text makes the = comparisons on strings here ignore case, but String.Contains and array
' Contains calls stay case-sensitive.
Option Compare Text

Imports System.Drawing.Color
Imports modEntities
Imports modEntities.ClsEntidades
Imports modEntities.ClsMain
Imports modEntities.ClsEnumerados
Imports modWebServices.dmFiscal
Imports modFunciones.ClsCalendar
Imports modFunciones.FuncUtiles
Imports modFunciones.ClsSetting
Imports modEstilos.ClsEstilo
Imports modEntities.npJsonMonedaDenominaciones
Imports modEntities.ClsVariablesSesion
Imports modPermisos.ClsPermisos
Imports modCuentas
Imports modReportes
Imports modTesoreria.My

Public Class FrmTransferenciaTodo
    ''' <summary>
    ''' Owns the transferencia being built (Cls.Transferencia), the cash balance loading and the
    ''' transaction that btnAceptar_Click opens, commits or rolls back.
    ''' </summary>
    Protected Cls As New ClsProcesosContables
    ''' <summary>
    ''' Holds the cash-box configuration (ConfiguracionCierreCaja), the hidden-totals flag and the
    ''' calls that open a box and persist payment forms.
    ''' </summary>
    Protected ClsCaj As New ClsCaja
    ''' <summary>
    ''' Selects the behaviour of the whole form; the values tested are TRANSFERENCIA, APERTURA,
    ''' CIERRE and ARQUEO. Within this class, only this initializer assigns it.
    ''' </summary>
    Protected tipoOperacion As String = "TRANSFERENCIA"
    ''' <summary>
    ''' When True, accepting persists a new transfer. When False, the operation's matching pending
    ''' transfers are deleted before persisting, caja_forma_pago rows are flagged as closing
    ''' transfers, and getCajaFormaPagoPendiente receives True.
    ''' </summary>
    Protected generarTransferencia As Boolean = True
    Private bgsEfectivo As New BindingSource
    Private bgsLineas As New BindingSource
    ''' <summary>
    ''' Read from a parameter in the Shown handler; when True the coupon dialog is told not to offer
    ''' other branches and the coupon button gets a tooltip.
    ''' </summary>
    Private soloControlados As Boolean = False
    ''' <summary>
    ''' Decides whether the current branch appears among the destinations; the Shown handler forces
    ''' it to False when the installation does not use cash control.
    ''' </summary>
    Private permitirEstaSucursal As Boolean = False
    ''' <summary>
    ''' These five flags decide which sections, search buttons and subtotal labels AdecuarSecciones
    ''' shows.
    ''' </summary>
    Protected transfEfectivo As Boolean = True
    Protected transfCheques As Boolean = True
    Protected transfCupones As Boolean = True
    Protected transfVales As Boolean = True
    Protected transfTransARendir As Boolean = True
    ''' <summary>
    ''' When True, a transfer skips the comparison of remaining cash against the fund and tolerance
    ''' in btnAceptar_Click.
    ''' </summary>
    Private transfParcial As Boolean = False
    Public WithEvents ReportViewer1 As Telerik.ReportViewer.WinForms.ReportViewer

    ''' <summary>
    ''' Delegates to ClsCaj, so the dialogs opened from this form receive the same flag the form
    ''' uses to hide balances.
    ''' </summary>
    Public Property OcultarTotalesCaja As Boolean
        Get
            Return ClsCaj.OcultarTotalesCaja
        End Get
        Set(value As Boolean)
            ClsCaj.OcultarTotalesCaja = value
        End Set
    End Property

    Public Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The flags are stored after InitializeComponent; they are first used in the Load handler, so
    ''' the sections match them when the form appears.
    ''' </summary>
    Public Sub New(permitirEnEstaSucursal As Boolean,
                   transferirEfectivo As Boolean,
                   transferirCheques As Boolean,
                   transferirCupones As Boolean,
                   transferirVales As Boolean,
                   transferirTransARendir As Boolean,
                   Optional transferParcial As Boolean = False)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        permitirEstaSucursal = permitirEnEstaSucursal
        transfEfectivo = transferirEfectivo
        transfCheques = transferirCheques
        transfCupones = transferirCupones
        transfVales = transferirVales
        transfTransARendir = transferirTransARendir
        transfParcial = transferParcial
    End Sub

    ''' <summary>
    ''' The session singleton is replaced before the designer code runs, so styling in Load reads
    ''' the instance passed here.
    ''' </summary>
    <Obsolete("Utilizar New sin Variables de Sesión")>
    Public Sub New(ByVal ClsVarSesion As ClsVariablesSesion)
        ClsVariablesSesion.Instancia = ClsVarSesion

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Binding is set up once here. Later code replaces only the binding sources' DataSource, so
    ''' both grids keep their manual column layout.
    ''' </summary>
    Private Sub FrmTransferencia_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        dgvEfectivo.AutoGenerateColumns = False
        dgvLineas.AutoGenerateColumns = False
        ' Under Mono a grid binds its columns only to the item type it sees when bound.
        bgsEfectivo.DataSource = GetType(transferencia_linea)
        bgsLineas.DataSource = GetType(transferencia_linea)
        ' The grids are bound to the BindingSource objects rather than to lists, so
        ' MostrarEfectivo and MostrarComprobantes can swap data without rebinding the grids.
        dgvEfectivo.DataSource = bgsEfectivo
        dgvLineas.DataSource = bgsLineas

        AplicarPropiedad(lblTotal, "ForeColor", "ColorResaltado")
        AplicarPropiedad(lblTotalVales, "ForeColor", "ColorResaltado2")
        AplicarPropiedad(lblTotalCup, "ForeColor", "ColorResaltado2")
        AplicarPropiedad(lblTotalCheq, "ForeColor", "ColorResaltado2")
        AplicarPropiedad(lblTotalEf, "ForeColor", "ColorResaltado2")
        AplicarPropiedad(lblTotalTransfARendir, "ForeColor", "ColorResaltado2")
        AplicarPropiedad(lblTitEfectivo, "ForeColor", "ColorResaltado2")
        AplicarPropiedad(lblLeyendaEfectivo, "ForeColor", "ColorResaltado")

        pbxAutorizarSinCaja.Image = My.Resources.Resources.lock
        btnEfAgregar.Image = My.Resources.Resources.add

        ' Runs before the two controls below are hidden; the Shown handler decides later whether
        ' the cash legend and the lock icon reappear.
        AdecuarSecciones()

        pbxAutorizarSinCaja.Visible = False
        lblLeyendaEfectivo.Visible = False
    End Sub

    ''' <summary>
    ''' Collapses the cash panel when cash is not transferred. The document panel is shown when at
    ''' least one of the four document kinds is enabled.
    ''' </summary>
    Private Sub AdecuarSecciones()
        spcTransferir.Panel1Collapsed = Not (transfEfectivo)
        spcTransferir.Panel2Collapsed = Not (transfCheques Or transfCupones Or transfVales Or transfTransARendir)
        btnBuscarCheques.Visible = transfCheques
        btnBuscarCupones.Visible = transfCupones
        btnBuscarVales.Visible = transfVales
        btnBuscarTransARendir.Visible = transfTransARendir
        lblTotalCheq.Visible = transfCheques
        lblTotalCup.Visible = transfCupones
        lblTotalVales.Visible = transfVales
        lblTotalTransfARendir.Visible = transfTransARendir
    End Sub

    ''' <summary>
    ''' Rebinds a fresh filtered list of cash lines on every call, so additions and removals in the
    ''' shared list show up. Totals, denomination errors and the Billetes links are then recomputed.
    ''' Nothing happens when cash is not transferred.
    ''' </summary>
    Protected Sub MostrarEfectivo()
        If transfEfectivo Then
            bgsEfectivo.DataSource = Cls.Transferencia.lst_TransferenciaLinea.Where(Function(tl) tl.vEsEfectivo).ToList
            CalcularTotal()
            ValidarDenominaciones()
            MostrarLinkBilletes()
        End If
    End Sub

    ''' <summary>
    ''' Writes a clickable "Billetes" text on cash rows whose account has moneda_id other than 1 and
    ''' a CLIENTE cash payment form. It only ever hides the column; it never shows it again.
    ''' </summary>
    Private Sub MostrarLinkBilletes()
        ' The check runs over every line, including document lines, and only for plain transfers.
        Dim hayBilletes As Boolean = transfEfectivo AndAlso tipoOperacion = "TRANSFERENCIA" AndAlso Cls.Transferencia.lst_TransferenciaLinea.Exists(
            Function(x As transferencia_linea)
                Return Not x.Cuenta.moneda_id = 1
            End Function)

        If hayBilletes Then
            For Each dgvr As DataGridViewRow In dgvEfectivo.Rows
                Dim c As cuenta = CType(dgvr.DataBoundItem, transferencia_linea).Cuenta
                Dim esExtranjera As Boolean = Not c.moneda_id = 1
                Dim lFormPago = c.lst_FormaPago
                ' Find returns Nothing when the account has no payment form applicable to CLIENTE
                ' with type EFECTIVO; such rows get no link.
                Dim esEfectivo = lFormPago.Find(Function(x) x.aplicable.Contains("CLIENTE") And x.tipo = "EFECTIVO")
                If esExtranjera And esEfectivo IsNot Nothing Then
                    dgvr.Cells(colEfBilletes.Name).Value = "Billetes"
                End If
                c = Nothing
            Next
        Else
            colEfBilletes.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Locks or unlocks the cash grid, the document search panel and the accept button together,
    ''' and swaps the lock icon to match.
    ''' </summary>
    Private Sub HabilitarTransferencia(valor As Boolean)
        dgvEfectivo.ReadOnly = Not valor
        flpBuscarComprob.Enabled = valor
        btoAceptar.Enabled = valor
        If valor Then
            pbxAutorizarSinCaja.Image = My.Resources.Resources.lock_open
        Else
            pbxAutorizarSinCaja.Image = My.Resources.Resources.lock
        End If
    End Sub

    ''' <summary>
    ''' Order matters here. The totals lock is settled first, then the operation checks that may
    ''' close the form, then loading of the origin box and balances, then destinations, header
    ''' layout and the proposed number.
    ''' </summary>
    Private Sub FrmTransferenciaTodo_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Balances are hidden when the box is configured to hide them and the user lacks the VER
        ' TOTALES CAJA permission; the unlock button is then offered.
        If ClsCaj.OcultarTotalesCaja AndAlso Not EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario,
                                                "VER TOTALES CAJA",
                                                False,
                                                "",
                                                "Creado dinamicamente, agregar descripcion") Then
            btnDesbloquearTotales.Visible = True
            DesbloquearTotales(False)
        Else
            btnDesbloquearTotales.Visible = False
        End If

        If tipoOperacion = "APERTURA" Then
            ' Me aseguro que para iniciar la APERTURA NUEVA no se haya cargado el CajaOperacion
            ClsVariablesSesion.Instancia.CajaOperacion = Nothing
            ' Opening a box needs cash control; without it the form warns and closes, and Return
            ' skips the rest of the setup.
            If Not caja.UsaControlDeCaja() Then
                btoAceptar.Enabled = False
                colEfBilletes.Visible = False
                MessageBox.Show("Para usar esta funcionalidad se debe modificar el parámetro USA CONTROL DE CAJA con el valor 1.",
                                "Atención",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Information)
                Close()
                Return
            End If

            'hago el ajuste para mostrar el le botón a la derecha
            spcCabecera.Panel2.Controls.Add(btnDesbloquearTotales) ' lo quito de Panel1 y lo pongo el el Panel2, que tiene menos controles
            btnDesbloquearTotales.Top = cbxCajaDestino.Top
            btnDesbloquearTotales.Left = spcCabecera.Width - btnDesbloquearTotales.Width - btnDesbloquearTotales.Margin.Right
        End If
        ' An opening is refused when the session's box operation already has an id, meaning a turn
        ' is open.
        If caja.UsaControlDeCaja() AndAlso tipoOperacion = "APERTURA" AndAlso ClsVariablesSesion.Instancia.CajaOperacion.id <> 0 Then
            MessageBox.Show("El turno ya se encuentra abierto.",
                            "Atención",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Information)
            Close()
        Else
            ' With cash control, an open operation supplies the origin box and its cash balances.
            ' Without one, an opening lets the user pick one of their boxes, and any other
            ' operation shows an error and locks cash editing.
            If caja.UsaControlDeCaja() Then
                If ClsVariablesSesion.Instancia.CajaOperacion.id > 0 Then
                    lblCajaOrigen.Text = ClsVariablesSesion.Instancia.CajaOperacion.Caja.vNroNombre
                    If transfEfectivo Then
                        Cls.CargarSaldosEfectivo(ClsVariablesSesion.Instancia.CajaOperacion, tipoOperacion, Nothing, Nothing)
                    End If

                    pbxAutorizarSinCaja.Visible = False
                    lblLeyendaEfectivo.Visible = False
                Else
                    If tipoOperacion = "APERTURA" Then
                        With cbxCajaOrigen
                            .ValueMember = "id"
                            .DisplayMember = "nombre"
                            Dim lCaja As New List(Of caja)
                            ClsCaj.refrescarCacheUsuarioCaja()
                            ' Only the user's boxes that belong to the session's branch and are
                            ' not decommissioned are offered.
                            lCaja.AddRange(ClsVariablesSesion.Instancia.Usuario.lstUsuarioCaja.FindAll(
                                           Function(x) x.Caja.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id AndAlso
                                                       Not x.Caja.vDadaDeBaja).Select(Function(x) x.Caja).ToList)
                            ' The placeholder heads the list with no id set. cbx_Validating and
                            ' cmsEfectivo_Opening reject a SelectedValue of 0, and
                            ' cbxCajaOrigen_SelectedIndexChanged ignores values that are not above
                            ' 0.
                            lCaja.Insert(0, New caja With {.nombre = "(Seleccionar...)"})
                            .Left = lblCajaOrigen.Left
                            .Visible = True
                            .DataSource = lCaja
                        End With
                        lblCajaOrigen.Visible = False
                    Else
                        lblCajaOrigen.Text = "(Sin caja abierta)"
                        erpError.SetError(lblCajaOrigen, "No se pueden transferir fondos sin una caja abierta.")
                        If transfEfectivo Then HabilitarTransferencia(False)
                    End If
                End If
            Else ' NO usa control de caja
                ' Without cash control the current branch can never be a destination. The lower
                ' header panel is collapsed, and the outer splitter moves up by that panel's
                ' height plus the splitter width.
                permitirEstaSucursal = False

                lblLeyendaEfectivo.Visible = False
                ' The height is read before collapsing, because it cannot be measured once the
                ' panel is gone.
                Dim alto As Integer = spcCabecera.Panel2.Height + spcCabecera.SplitterWidth
                spcCabecera.Panel2Collapsed = True
                spcTodo.SplitterDistance -= alto
                If transfEfectivo Then Cls.CargarSaldosEfectivo(Nothing, "", Nothing, Me)
            End If

            If transfEfectivo Then MostrarEfectivo()

            ' The stored parameter is compared with "1"; any other value, including the default
            ' "0", allows coupons that are not controlled.
            soloControlados = ("1" = parametro.GetValor("TRANSFERENCIA CUPONES CONTROLADOS", "0",
                                                        "1=Los cupones que se transfieren DEBEN estar previamente controlados. 0=No se requiere que los cupones estén controlados para transferir.",
                                                        ClsEnumerados.Acceso.Nivel_3, "TESORERIA"))
            If soloControlados Then
                ttpGlobo.SetToolTip(btnBuscarCupones, "Sólo se pueden transferir cupones que ya han sido controlados.")
            End If

            ClsVariablesSesion.Instancia.Empresa.lstSucursalActivas = Nothing
            With cbxDestino
                .ValueMember = "id"
                .DisplayMember = "v_EmpresaSucursal"
                Dim lSucursal As New List(Of sucursal)
                ' Without permitirEstaSucursal the list comes from Cls.SucursalesExcludeActual, so
                ' the session's own branch is not offered.
                If permitirEstaSucursal Then
                    lSucursal.AddRange(ClsVariablesSesion.Instancia.Empresa.lstSucursalActivas)
                Else
                    lSucursal.AddRange(Cls.SucursalesExcludeActual())
                End If

                ' A configured default destination is preselected only when it is in the list. For
                ' example, with id 5 present, branch 5 is selected and no placeholder is added;
                ' with 0 or an absent id, "(Seleccionar...)" is inserted at index 0.
                Dim idSucDestino = ClsVariablesSesion.Instancia.Sucursal.vSucursalTransferirIdAdic
                If idSucDestino > 0 AndAlso lSucursal.Exists(Function(x) x.id = idSucDestino) Then
                    .DataSource = lSucursal
                    .SelectedValue = idSucDestino
                Else
                    lSucursal.Insert(0, New sucursal With {.nombre = "(Seleccionar...)"})
                    .DataSource = lSucursal
                End If
            End With

            MostrarEfectivo()
            AdecuarTipoOperacion()

            ' Proposes a number from transferencia.UltimoNro formatted by CerosAIzq to width 8.
            ' The branch number is shown separately, formatted to width 4 and followed by "-".
            txtComprobante.Text = CerosAIzq(transferencia.UltimoNro(), 8, "0", True)
            lblPrefijoNroTransf.Text = CerosAIzq(ClsVariablesSesion.Instancia.Sucursal.nro, 4, "0", True) & "-"
            lblSucOrigen.Text = ClsVariablesSesion.Instancia.Sucursal.v_EmpresaSucursal
            CalcularTotal()
            lblFechaHora.Text = FechaHora.ToString
            ' Applied last, so the balance column stays hidden even after the layout changes
            ' above.
            If ClsCaj.OcultarTotalesCaja Then colEfSaldo.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Each label uses the current culture's currency format; all figures come from the computed
    ''' totals of Cls.Transferencia, not from the grids.
    ''' </summary>
    Private Sub CalcularTotal()
        lblTotalEf.Text = String.Format("Total: {0:c}", Cls.Transferencia.v_total_Efectivo)
        lblTotalCheq.Text = String.Format("Cheques: {0:c}", Cls.Transferencia.v_total_Cheques)
        lblTotalCup.Text = String.Format("Cupones: {0:c}", Cls.Transferencia.v_total_Cupones)
        lblTotalVales.Text = String.Format("Vales: {0:c}", Cls.Transferencia.v_total_Vales)
        lblTotalTransfARendir.Text = String.Format("Transf. A Rendir: {0:c}", Cls.Transferencia.v_total_transferencia_a_rendir)
        lblTotal.Text = String.Format("Total: {0:c}", Cls.Transferencia.v_total_transferencia)
    End Sub

    ''' <summary>
    ''' Refuses edits on cells made read-only per row, such as the fund amount that
    ''' DataBindingComplete locks during a closing.
    ''' </summary>
    Private Sub dgvEfectivo_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dgvEfectivo.CellBeginEdit
        If dgvEfectivo.Rows(e.RowIndex).Cells(e.ColumnIndex).ReadOnly Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' An emptied cell becomes 0D so the line's importe is never left blank. Then the denomination
    ''' cell is refreshed without opening a dialog, the Billetes error is rechecked and the totals
    ''' are recomputed.
    ''' </summary>
    Private Sub dgvEfectivo_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgvEfectivo.CellEndEdit
        Dim c As DataGridViewCell = dgvEfectivo.Rows(e.RowIndex).Cells(e.ColumnIndex)
        If c IsNot Nothing Then
            If c.Value = Nothing Then c.Value = 0D
        End If
        CargarDenominaciones(True, dgvEfectivo.Rows(e.RowIndex))
        ValidarBilletesLinea()
        CalcularTotal()
    End Sub

    Private Sub dgvEfectivo_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvEfectivo.CellClick
        ' Header clicks carry row index -1 and are ignored.
        If e.RowIndex < 0 Then Return
        If e.ColumnIndex = colEfDenominaciones.Index Then
            CargarDenominaciones(False, dgvEfectivo.Rows(e.RowIndex))
        ElseIf e.ColumnIndex = colEfBilletes.Index Then
            ' Billetes are only captured for accounts whose moneda_id is not 1.
            ' bgsEfectivo.Position follows the clicked row, because the click made it current.
            If Not CType(bgsEfectivo(bgsEfectivo.Position), transferencia_linea).Cuenta.moneda_id = 1 Then
                CargarBilletes()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens FrmBilletes only when the current line has an amount above 0. On OK the dialog's Tag
    ''' becomes the note list and its importe replaces the line amount; the tooltip lists the notes
    ''' and the grid is rebound.
    ''' </summary>
    Private Sub CargarBilletes()
        Dim t As transferencia_linea = dgvEfectivo.CurrentRow.DataBoundItem
        ' The tooltip is cleared first; it stays empty when the dialog is cancelled or the amount
        ' is 0.
        dgvEfectivo.CurrentCell.ToolTipText = ""
        If t.importe > 0 Then
            Dim m As moneda = t.Cuenta.Moneda
            Dim frm As New FrmBilletes(m, t.importe, t.v_lst_Billete, True, Nothing, True)
            If frm.ShowDialog = DialogResult.OK Then
                t.v_lst_Billete = frm.Tag
                dgvEfectivo.CurrentCell.ToolTipText = t.vVerLstBilletes
                t.importe = frm.importe
                MostrarEfectivo()
            End If
            ValidarBilletesLinea()
        End If
        t = Nothing
    End Sub

    ''' <summary>
    ''' Flags the current row when its account has moneda_id other than 1 and a CLIENTE cash form,
    ''' and the summed denominacion of its notes differs from importe. For example, importe 150 with
    ''' notes 100 and 20 sums to 120 and is flagged; notes 100 and 50 clear the error.
    ''' </summary>
    Private Sub ValidarBilletesLinea()
        Dim t As transferencia_linea = dgvEfectivo.CurrentRow.DataBoundItem
        Dim c = Not t.Cuenta.moneda_id = 1
        Dim s = c And t.v_lst_Billete.Sum(Function(x) x.denominacion) <> t.importe
        Dim lFormPago = t.Cuenta.lst_FormaPago
        Dim esEfectivo = lFormPago.Find(Function(x) x.aplicable.Contains("CLIENTE") And x.tipo = "EFECTIVO")

        If s And esEfectivo IsNot Nothing Then
            dgvEfectivo.CurrentRow.Cells(colEfBilletes.Name).ErrorText = "Indique los billetes"
        Else
            dgvEfectivo.CurrentRow.Cells(colEfBilletes.Name).ErrorText = ""
        End If
        t = Nothing
    End Sub

    ''' <summary>
    ''' After each rebind, every row is prepared. Rows whose account has an EFECTIVO payment form
    ''' get their denomination cell filled, and the others get a pending caja_forma_pago attached.
    ''' During a closing, the fund rows may be locked.
    ''' </summary>
    Private Sub dgvEfectivo_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvEfectivo.DataBindingComplete
        Dim f As forma_pago
        For Each r As DataGridViewRow In dgvEfectivo.Rows
            ' para ahorrar tiempo al paso de modo diseño a modo ejecución
            f = ClsEnumerados.Instancia.Formas_Pago.Find(Function(x) x.tipo = "EFECTIVO" And x.cuenta_id = CType(r.DataBoundItem, transferencia_linea).Cuenta.id)
            If f IsNot Nothing Then
                CargarDenominaciones(True, r)
            Else
                cargarNoEfectivo(CType(r.DataBoundItem, transferencia_linea))
            End If
        Next r
        If tipoOperacion = "CIERRE" Then
            ' Only fund entries configured for the session's branch count. A fund row's amount is
            ' locked only when bloquear_fondo_caja is set; every other row is made editable.
            Dim lFondoCajaSuc = ClsCaj.ConfiguracionCierreCaja.lstFondoCajaSucursal.FindAll(Function(x) x.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id)
            For Each r As DataGridViewRow In dgvEfectivo.Rows
                If lFondoCajaSuc.Exists(Function(x) x.cuenta_id = CType(r.DataBoundItem, transferencia_linea).cuenta_id) Then
                    If ClsCaj.ConfiguracionCierreCaja.bloquear_fondo_caja Then
                        r.Cells(colEfImporte.Index).ReadOnly = True
                    End If
                Else
                    r.Cells(colEfImporte.Index).ReadOnly = False
                End If
            Next
        End If
    End Sub

    Private Sub btnBuscarCheques_Click(sender As Object, e As EventArgs) Handles btnBuscarCheques.Click
        ' The cheques already on the transfer are passed to the dialog. The dialog's Tag returns
        ' either one cheque or a collection of cheques.
        Dim m As New DlgCheque(True, (From tl In Cls.Transferencia.lst_TransferenciaLinea
                                      Where tl.cheque_id > 0
                                      Select tl.Cheque).ToList, True, True, False, OcultarTotalesCaja)
        If m.ShowDialog = DialogResult.OK Then
            ' A single cheque is added directly. Each cheque of a multiple selection is added only
            ' when its last movement state has efecto INGRESO; otherwise a message names it.
            If m.Tag.GetType = GetType(cheque) Then
                Cls.AgregarTransferenciaLinea(CType(m.Tag, cheque))
            Else
                For Each a As cheque In m.Tag
                    If a.vUltimoMovimiento.Movimiento_estado.efecto = "INGRESO" Then
                        Cls.AgregarTransferenciaLinea(a)
                    Else
                        MessageBox.Show("Atencion, el Cheque Nro:" & a.nro_cheque.ToString & " por " & a.importe & " de " & a.titular_cuenta & ", No puede ser transferido.", "Atencion", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Next
            End If
            MostrarComprobantes()
        End If
    End Sub

    Private Sub btnBuscarCupones_Click(sender As Object, e As EventArgs) Handles btnBuscarCupones.Click
        ' Other branches' coupons are offered only when controlled coupons are not required.
        Dim otraSucursal As Boolean = Not soloControlados
        Dim m As New modTarjeta.DlgCupones(ClsVariablesSesion.Instancia,
                                           False,
                                           (From t As transferencia_linea In Cls.Transferencia.lst_TransferenciaLinea
                                            Where t.pago_tarjeta_id > 0
                                            Select t.Pago_tarjeta).ToList, True, False, False, otraSucursal, OcultarTotalesCaja)
        If m.ShowDialog = DialogResult.OK Then
            ' The dialog's Tag is read through Control; it holds either one pago_tarjeta or a
            ' collection of them.
            If GetType(pago_tarjeta) = DirectCast(m, Control).Tag.GetType Then
                Cls.AgregarTransferenciaLinea(DirectCast(DirectCast(m, Control).Tag, pago_tarjeta))
            Else
                For Each a As pago_tarjeta In DirectCast(m, Control).Tag
                    Cls.AgregarTransferenciaLinea(a)
                Next
            End If
            MostrarComprobantes()
        End If
    End Sub

    Private Sub btnBuscarVales_Click(sender As Object, e As EventArgs) Handles btnBuscarVales.Click
        Dim m As Form = loadForm(New DlgPagoVale(ClsVariablesSesion.Instancia,
                                                 (From t As transferencia_linea In Cls.Transferencia.lst_TransferenciaLinea
                                                  Where t.pago_vale_id > 0
                                                  Select t.Pago_Vale).ToList, OcultarTotalesCaja), True)
        If m.ShowDialog = DialogResult.OK Then
            ' This dialog's Tag is always treated as a collection of vouchers.
            For Each a As pago_vale In m.Tag
                Cls.AgregarTransferenciaLinea(a)
            Next
            MostrarComprobantes()
        End If
    End Sub

    Private Sub btnBuscarTransARendir_Click(sender As Object, e As EventArgs) Handles btnBuscarTransARendir.Click
        Dim m As Form = loadForm(New DlgTransferenciasARendir(ClsVariablesSesion.Instancia,
                                                              (From t As transferencia_linea In Cls.Transferencia.lst_TransferenciaLinea
                                                               Where t.pago_cuenta_id > 0
                                                               Select t.Pago_Cuenta).ToList, ""), True)
        If m.ShowDialog = DialogResult.OK Then
            ' The dialog returns the selected transfers to render as a collection in its Tag; each
            ' becomes a line.
            For Each a As pago_cuenta In m.Tag
                Cls.AgregarTransferenciaLinea(a)
            Next
            MostrarComprobantes()
        End If
    End Sub

    ''' <summary>
    ''' Rebinds the document lines, meaning any line with a cheque, coupon, voucher or
    ''' transfer-to-render id above 0, and recomputes the totals. Sorting by cheque_id first puts
    ''' lines without a cheque ahead: a coupon line (cheque_id 0, pago_tarjeta_id 7) comes before a
    ''' cheque line (cheque_id 3).
    ''' </summary>
    Protected Sub MostrarComprobantes()
        bgsLineas.DataSource = (From tl In Cls.Transferencia.lst_TransferenciaLinea
                                Where tl.cheque_id > 0 Or
                                tl.pago_tarjeta_id > 0 Or
                                tl.pago_vale_id > 0 Or
                                tl.pago_cuenta_id > 0
                                Order By tl.cheque_id, tl.pago_tarjeta_id, tl.pago_vale_id, tl.pago_cuenta_id, tl.v_comprobante).ToList
        bgsLineas.ResetBindings(False)
        dgvLineas.DataSource = bgsLineas
        CalcularTotal()
    End Sub

    Private Sub btnQuitarLinea_Click(sender As Object, e As EventArgs) Handles btnQuitarLinea.Click
        ' Position is -1 when the grid is empty, so nothing is removed.
        If bgsLineas.Position > -1 Then
            Try
                ' Removes the selected line from the shared list; any exception is only reported,
                ' and the grid is refreshed either way.
                Cls.Transferencia.lst_TransferenciaLinea.Remove(CType(bgsLineas(bgsLineas.Position), transferencia_linea))
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            MostrarComprobantes()
        End If
    End Sub

    Private Sub cmsEfectivo_Opening(sender As Object, e As ComponentModel.CancelEventArgs) Handles cmsEfectivo.Opening
        ' During an opening the cash context menu stays closed until a real box is chosen.
        If tipoOperacion = "APERTURA" AndAlso cbxCajaOrigen.SelectedValue = 0 Then
            e.Cancel = True
        End If
    End Sub

    Private Sub btnEfAgregar_Click(sender As Object, e As EventArgs) Handles btnEfAgregar.Click
        ' Candidate accounts are those with a CLIENTE payment form of type EFECTIVO or METAL.
        ' Accounts already on a line are then filtered out, so each account appears at most once.
        Dim l = From f As forma_pago In ClsEnumerados.Instancia.Formas_Pago
                Where f.aplicable.Contains("CLIENTE") And
                {"EFECTIVO", "METAL"}.Contains(f.tipo)
                Select f.Cuenta
        If l IsNot Nothing Then
            l = l.ToList.FindAll(Function(x) Not Cls.Transferencia.lst_TransferenciaLinea.Exists(Function(y) y.cuenta_id = x.id))
        End If
        If l Is Nothing OrElse l.Count = 0 Then
            MessageBox.Show("No hay más cuentas de Efectivo para agregar.",
                            "Atención",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Information)
        Else
            Dim frm As New modFunciones.FrmIngresar("Indique la cuenta de Efectivo a agregar.",
                                       "Cuenta",
                                       l.ToList,
                                       "id", "descripcion", "")
            AplicarEstilo(frm, ClsVariablesSesion.Instancia)
            ' Pending UI messages are processed before the modal picker opens.
            System.Windows.Forms.Application.DoEvents()
            If frm.ShowDialog = DialogResult.OK Then
                ' The new line starts with balance and amount 0. Because of that,
                ' CargarDatosAGuardar marks its payment form for deletion unless an amount is
                ' entered.
                Dim added As New transferencia_linea
                added.Cuenta = CType(frm.Tag, cuenta)
                added.cuenta_id = added.Cuenta.id
                added.v_saldo = 0D
                added.importe = 0D
                Cls.Transferencia.lst_TransferenciaLinea.Add(added)
            End If
            ' The grid is rebound even when the picker is cancelled.
            bgsEfectivo.DataSource = Cls.Transferencia.lst_TransferenciaLinea.Where(Function(tl) tl.vEsEfectivo).ToList
            bgsEfectivo.ResetBindings(False)
        End If
    End Sub

    Private Sub btnDesbloquearTotales_Click(sender As Object, e As EventArgs) Handles btnDesbloquearTotales.Click
        ' The visibility of the balance column serves as the lock state: visible means unlocked,
        ' so a click locks; hidden means locked, so a click asks for permission to unlock.
        If colEfSaldo.Visible Then
            DesbloquearTotales(False)
        Else
            DesbloquearTotales(True)
        End If
    End Sub

    ''' <summary>
    ''' Unlocking requires the VER TOTALES CAJA permission and shows the balance column, the amount
    ''' column, the subtotals and the grand total. Locking needs no permission and hides them all
    ''' again, and both directions update ClsCaj.OcultarTotalesCaja.
    ''' </summary>
    Private Sub DesbloquearTotales(desbloquear As Boolean)
        If desbloquear Then
            If EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario,
                                    "VER TOTALES CAJA",
                                    True,
                                    "",
                                    "Creado dinamicamente, agregar descripcion") Then
                ClsCaj.OcultarTotalesCaja = False
                colEfSaldo.Visible = True
                importeDataGridView.Visible = True
                flpSubtotalesComprob.Visible = True
                lblTotal.Visible = True
                btnDesbloquearTotales.Image = My.Resources.Resources.lock_open
            End If
        Else
            importeDataGridView.Visible = False
            flpSubtotalesComprob.Visible = False
            lblTotal.Visible = False
            ClsCaj.OcultarTotalesCaja = True
            colEfSaldo.Visible = False
            btnDesbloquearTotales.Image = My.Resources.Resources.lock
        End If
    End Sub

    ''' <summary>
    ''' Adapts the layout to the operation. It sets the amount header, hides the destination box and
    ''' header panel outside transfers, shows the fund and pending-transfer columns only when some
    ''' cash line has a non-zero value, and hides denominations unless cash control and
    ''' indicar_detalle_billetes are both on.
    ''' </summary>
    Private Sub AdecuarTipoOperacion()
        If Not String.IsNullOrWhiteSpace(tipoOperacion) Then
            Select Case tipoOperacion
                Case "CIERRE"
                    colEfImporte.HeaderText = "Fondo de Caja"
                Case "APERTURA"
                    colEfImporte.HeaderText = "Apertura"
                Case "TRANSFERENCIA"
                    colEfImporte.HeaderText = "Transferir"
                Case "ARQUEO"
                    colEfImporte.HeaderText = "Arqueo"
                Case Else
                    colEfImporte.HeaderText = "Importe"
            End Select

            If tipoOperacion <> "TRANSFERENCIA" Then
                lblTitCajaDestino.Visible = False
                cbxCajaDestino.Visible = False
                grpCabecera.Text = String.Format("Datos {0}", tipoOperacion)
                ' The height to remove is the whole header when its lower panel is already
                ' collapsed, which happens without cash control; otherwise it is only the upper
                ' panel.
                Dim alto As Integer = spcCabecera.Panel1.Height
                If spcCabecera.Panel2Collapsed Then
                    alto = spcCabecera.Height
                    spcCabecera.Visible = False
                Else
                    spcCabecera.Panel1Collapsed = True
                End If
                With spcTodo
                    .SplitterDistance -= alto
                End With
                ' With balances visible, an opening's amounts are not typed;
                ' cbxCajaOrigen_SelectedIndexChanged fills them from the saldo.
                If Not ClsCaj.OcultarTotalesCaja AndAlso tipoOperacion = "APERTURA" Then colEfImporte.ReadOnly = True
            End If

            Dim hayFondoCaja As Boolean = tipoOperacion <> "CIERRE" AndAlso Cls.Transferencia.lst_TransferenciaLinea.Exists(
                Function(x As transferencia_linea)
                    Return x.vEsEfectivo AndAlso x.vFondoCaja <> 0
                End Function)
            If hayFondoCaja Then colEfFondoCaja.Visible = True

            Dim hayTransferenciaPendiente As Boolean = tipoOperacion <> "TRANSFERENCIA" AndAlso Cls.Transferencia.lst_TransferenciaLinea.Exists(
                Function(x As transferencia_linea)
                    Return x.vEsEfectivo AndAlso x.vTransferenciaPendiente <> 0
                End Function)
            If hayTransferenciaPendiente Then colEfTransfPend.Visible = True

            ' Or evaluates both sides, so ConfiguracionCierreCaja is read even when cash control
            ' is off.
            If Not caja.UsaControlDeCaja Or Not ClsCaj.ConfiguracionCierreCaja.indicar_detalle_billetes Then
                colEfDenominaciones.Visible = False
            End If
        End If
    End Sub

    Private Sub chkCajaOrigen_CheckedChanged(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Only relevant for transfers, where the destination box combo is visible. It lists the active
    ''' boxes of the chosen branch except the session's own box and preselects the branch's
    ''' vCajaRecibirIdAdic when listed. For example, with a default of 12 present, no placeholder is
    ''' added; otherwise "(Seleccionar...)" is inserted at index 0.
    ''' </summary>
    Private Sub cbxDestino_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxDestino.SelectedIndexChanged
        If cbxCajaDestino.Visible Then
            With cbxCajaDestino
                .ValueMember = "id"
                .DisplayMember = "nombre"
                Dim idCajaDestino = 0
                Dim lCaja As New List(Of caja)
                If cbxDestino.SelectedItem IsNot Nothing Then
                    lCaja.AddRange(DirectCast(cbxDestino.SelectedItem, sucursal).lstCaja.FindAll(Function(x) Not x.vDadaDeBaja AndAlso x.id <> ClsVariablesSesion.Instancia.CajaOperacion.caja_id))
                    If lCaja.Exists(Function(x) x.id = DirectCast(cbxDestino.SelectedItem, sucursal).vCajaRecibirIdAdic) Then
                        idCajaDestino = DirectCast(cbxDestino.SelectedItem, sucursal).vCajaRecibirIdAdic
                    End If
                End If
                If idCajaDestino > 0 AndAlso lCaja.Exists(Function(x) x.id = idCajaDestino) Then
                    .DataSource = lCaja
                    .SelectedValue = idCajaDestino
                Else
                    lCaja.Insert(0, New caja With {.nombre = "(Seleccionar...)"})
                    .DataSource = lCaja
                End If
            End With
        End If
    End Sub

    Private Sub pbxAutorizarSinCaja_Click(sender As Object, e As EventArgs) Handles pbxAutorizarSinCaja.Click
    End Sub

    ''' <summary>
    ''' Attaches a pending caja_forma_pago to a line that has none yet, marked by forma_pago_id 0.
    ''' The third argument is True when this form is not generating a transfer.
    ''' </summary>
    Private Sub cargarNoEfectivo(ByRef tl As transferencia_linea)
        If tl.CajaFormaPago.forma_pago_id = 0 Then
            tl.CajaFormaPago = ClsCaj.getCajaFormaPagoPendiente(tl.Cuenta, tipoOperacion, Not generarTransferencia)
        End If
    End Sub

    ''' <summary>
    ''' When no row is given, the current row is used. The line gets a pending caja_forma_pago if it
    ''' lacks one. If its cash payment form's currency has denominations, the cell shows "Detalle",
    ''' and unless soloMostrar is set, FrmCajaFormaPago edits the breakdown.
    ''' </summary>
    Private Sub CargarDenominaciones(soloMostrar As Boolean, Optional ByRef r As DataGridViewRow = Nothing)
        Dim t As transferencia_linea
        If r Is Nothing Then
            r = dgvEfectivo.CurrentRow
        End If
        t = CType(r.DataBoundItem, transferencia_linea)
        If t.CajaFormaPago.forma_pago_id = 0 Then
            Dim es_transf_ra_cierre_parcial = Not generarTransferencia
            t.CajaFormaPago = ClsCaj.getCajaFormaPagoPendiente(t.Cuenta, tipoOperacion, es_transf_ra_cierre_parcial)
        End If
        Dim fp As forma_pago = ClsEnumerados.Instancia.Formas_Pago.Find(Function(x) x.tipo = "EFECTIVO" And x.cuenta_id = t.Cuenta.id)
        ' If the lookup still leaves forma_pago_id at 0, the cell is left untouched.
        If t.CajaFormaPago.forma_pago_id > 0 Then
            If fp IsNot Nothing AndAlso fp.Moneda.v_Base_o_Moneda.vLstDenominaciones.lstDenominacion.Any Then
                r.Cells(colEfDenominaciones.Index).Value = "Detalle"
                If Not soloMostrar Then
                    Dim c As New FrmCajaFormaPago(t.CajaFormaPago, t.importe, False)
                    If c.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        ' On OK the payment form is linked back to its line and its total becomes
                        ' the line amount; the rebind then reruns the denomination check.
                        t.CajaFormaPago.TransferenciaLinea = t
                        t.importe = t.CajaFormaPago.importe
                        MostrarEfectivo()
                    End If
                End If
            Else
                r.Cells(colEfDenominaciones.Index).Value = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' With cash control, compares each row's amount with its breakdown total, both rounded to 2
    ''' decimals. For example, 100.004 and 100.00 match, while 100.00 against 95.50 sets an error,
    ''' but only on rows showing "Detalle". The error is cleared when the column is hidden or the
    ''' amounts match.
    ''' </summary>
    Private Sub ValidarDenominaciones()
        If caja.UsaControlDeCaja Then
            For Each r As DataGridViewRow In dgvEfectivo.Rows
                Dim t As transferencia_linea = CType(r.DataBoundItem, transferencia_linea)
                If colEfDenominaciones.Visible AndAlso Math.Round(t.importe, 2) <> Math.Round(t.CajaFormaPago.importe, 2) Then
                    If r.Cells(colEfDenominaciones.Name).Value = "Detalle" Then
                        r.Cells(colEfDenominaciones.Name).ErrorText = "El detalle no coincide con el importe informado"
                    End If
                Else
                    r.Cells(colEfDenominaciones.Name).ErrorText = ""
                End If
                t = Nothing
            Next
        End If
    End Sub

    ''' <summary>
    ''' Runs the shared validation with fresh arguments. When it passes for an opening, the chosen
    ''' box's cash balances are loaded and, with totals visible, each amount is set to its saldo
    ''' rounded away from zero (10.125 becomes 10.13). A failed validation or the placeholder
    ''' removes every cash line.
    ''' </summary>
    Private Sub cbxCajaOrigen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxCajaOrigen.SelectedIndexChanged
        Dim a As ComponentModel.CancelEventArgs
        If cbxCajaOrigen.Visible Then
            If cbxCajaOrigen.SelectedItem IsNot Nothing AndAlso cbxCajaOrigen.SelectedValue > 0 Then
                a = New ComponentModel.CancelEventArgs
                cbx_Validating(cbxCajaOrigen, a)
                If Not a.Cancel Then
                    If transfEfectivo Then
                        If tipoOperacion = "APERTURA" Then
                            Cls.CargarSaldosEfectivo(Nothing, "APERTURA", CType(cbxCajaOrigen.SelectedItem, caja), Nothing)
                            If Not ClsCaj.OcultarTotalesCaja Then
                                For Each t As transferencia_linea In Cls.Transferencia.lst_TransferenciaLinea
                                    t.importe = Math.Round(t.v_saldo, 2, MidpointRounding.AwayFromZero)
                                Next
                            End If
                        End If
                    End If
                Else
                    Cls.Transferencia.lst_TransferenciaLinea.RemoveAll(Function(x) x.vEsEfectivo)
                    MostrarEfectivo()
                    Return
                End If
            Else
                Cls.Transferencia.lst_TransferenciaLinea.RemoveAll(Function(x) x.vEsEfectivo)
            End If
            MostrarEfectivo()
        End If
    End Sub

    ''' <summary>
    ''' The editing TextBox is reused between cells, so the handler is removed before it is added.
    ''' Without that, each edit would attach one more handler.
    ''' </summary>
    Private Sub dgvEfectivo_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles dgvEfectivo.EditingControlShowing
        Dim a As TextBox = CType(e.Control, TextBox)
        RemoveHandler a.KeyPress, AddressOf validarImporte
        AddHandler a.KeyPress, AddressOf validarImporte
    End Sub

    ''' <summary>
    ''' Only the amount column filters keystrokes, through contDecimal with 2 decimals.
    ''' </summary>
    Private Sub validarImporte(sender As Object, e As KeyPressEventArgs)
        Select Case dgvEfectivo.CurrentCell.ColumnIndex
            Case colEfImporte.Index
                e.KeyChar = contDecimal(CType(sender, TextBox), e.KeyChar, False, 2)
        End Select
    End Sub

    ''' <summary>
    ''' Recomputes the denomination errors and cancels validation on the first row with a Billetes
    ''' or denomination error. This is what makes ValidateChildren fail when accepting.
    ''' </summary>
    Private Sub dgvEfectivo_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles dgvEfectivo.Validating
        ValidarDenominaciones()
        For Each r As DataGridViewRow In dgvEfectivo.Rows
            If r.Cells(colEfBilletes.Name).ErrorText <> "" Then
                e.Cancel = True
                Return
            ElseIf r.Cells(colEfDenominaciones.Name).ErrorText <> "" Then
                e.Cancel = True
                Return
            End If
        Next
    End Sub

    Private Sub txtComprobante_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtComprobante.KeyPress
        e.KeyChar = contDecimal(txtComprobante, e.KeyChar, True, 2)
    End Sub

    Private Sub txtComprobante_Leave(sender As Object, e As EventArgs) Handles txtComprobante.Leave
        ' An empty number or "0" is replaced by a new proposal from transferencia.UltimoNro; any
        ' other entry is formatted to width 8.
        If txtComprobante.Text = "0" Or txtComprobante.TextLength = 0 Then
            txtComprobante.Text = CerosAIzq(transferencia.UltimoNro(), 8, "0", True)
        Else
            txtComprobante.Text = CerosAIzq(txtComprobante.Text, 8, "0", True)
        End If
    End Sub

    ''' <summary>
    ''' Shared by the three combos and also called directly on origin box changes. A visible combo
    ''' with SelectedValue 0 is rejected, and so is an origin box that already has an open
    ''' operation. Hidden combos always pass.
    ''' </summary>
    Private Sub cbx_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles cbxCajaOrigen.Validating, cbxCajaDestino.Validating, cbxDestino.Validating
        Dim c As ComboBox = CType(sender, ComboBox)
        If c.Visible AndAlso c.SelectedValue = 0 Then
            erpError.SetError(sender, "Indique el dato")
            e.Cancel = True
        Else
            If sender Is cbxCajaOrigen AndAlso cbxCajaOrigen.Visible AndAlso CType(cbxCajaOrigen.SelectedItem, caja).getUltimaOperacionAbierta.id > 0 Then
                erpError.SetError(sender, "La caja ya tiene un turno abierto.")
                e.Cancel = True
            Else
                erpError.SetError(sender, Nothing)
            End If
        End If
        c = Nothing
    End Sub

    ''' <summary>
    ''' Copies the form onto the entities before saving. Transfers get their number, destination and
    ''' timestamp. Each line with amount 0 has its payment form marked "D"; the others get date,
    ''' amount, type, the closing flag and, for document lines, the matching payment form id. Cash
    ''' lines keep the id they already have.
    ''' </summary>
    Protected Sub CargarDatosAGuardar()
        Dim t As transferencia
        If tipoOperacion = "TRANSFERENCIA" Then
            t = Cls.Transferencia
            t.nro_transferencia = txtComprobante.Text
            t.sucursal_destino = cbxDestino.SelectedValue
            t.fechahora_origen = FechaHora
            t.EstadoFila = "N"c
            t = Nothing
        End If

        For Each tnsf As transferencia_linea In Cls.Transferencia.lst_TransferenciaLinea
            Dim cpf As caja_forma_pago = tnsf.CajaFormaPago
            If tnsf.importe = 0 Then
                cpf.EstadoFila = "D"c
            Else
                cpf.fechahora = Cls.Transferencia.fechahora_origen
                cpf.importe = tnsf.importe
                cpf.tipo = tipoOperacion
                ' Only a transfer made by a form that does not generate transfers is flagged as a
                ' closing transfer.
                cpf.vEsTransferenciaDeCierre = cpf.tipo = "TRANSFERENCIA" AndAlso Not generarTransferencia
                If tnsf.cheque_id > 0 Then
                    cpf.forma_pago_id = ClsEnumerados.Instancia.Formas_Pago.Find(Function(x) x.tipo = "CHEQUE TERCERO" OrElse x.tipo = "E-CHEQ CHEQUE TERCERO").id
                ElseIf tnsf.pago_tarjeta_id > 0 Then
                    cpf.forma_pago_id = ClsEnumerados.Instancia.Formas_Pago.Find(Function(x) x.tipo = "TARJETA").id
                ElseIf tnsf.pago_vale_id > 0 Then
                    cpf.forma_pago_id = ClsEnumerados.Instancia.Formas_Pago.Find(Function(x) x.tipo = "VALE").id
                ElseIf tnsf.pago_cuenta_id > 0 Then
                    cpf.forma_pago_id = ClsEnumerados.Instancia.Formas_Pago.Find(Function(x) x.tipo = "TRANSFERENCIA A RENDIR").id
                End If
            End If
            cpf = Nothing
        Next
    End Sub

    ''' <summary>
    ''' ValidateChildren fires every Validating handler, including the grid and combos. The data is
    ''' copied before the confirmation, whose transfer message reads SucursalDestino, so a No answer
    ''' leaves those changes on the objects. The confirmation defaults to No.
    ''' </summary>
    Protected Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btoAceptar.Click
        lblFechaHora.Text = FechaHora.ToString
        If ValidateChildren Then
            Dim ms As String = "¿Confirma que desea guardar los datos?"
            CargarDatosAGuardar()
            If tipoOperacion = "TRANSFERENCIA" Then
                With Cls.Transferencia
                    ms = "¿Confirma la transferencia a " & .SucursalDestino.v_EmpresaSucursal & "?"
                End With

            End If
            If MessageBox.Show(ms,
                               "Atención",
                               MessageBoxButtons.YesNo,
                               MessageBoxIcon.None,
                               MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            ' Everything from opening the box to persisting the transfer runs in Cls's
            ' transaction. Any exception rolls it back, shows the message and keeps the form open.
            Cls.IniciarTrn()
            Dim res As Boolean
            Try
                If tipoOperacion = "APERTURA" Then
                    ClsCaj.AbrirCaja(CType(cbxCajaOrigen.SelectedItem, caja))
                End If
                If tipoOperacion = "TRANSFERENCIA" AndAlso Not transfParcial Then
                    ' validar la diferencia con fondo de caja
                    Dim saldosEfecfoCaja As New transferencia
                    ClsCaj.CargarSaldoEfectivo(saldosEfecfoCaja, ClsVariablesSesion.Instancia.CajaOperacion)
                    Dim lSaldoAfccEfectivo As Decimal = ClsCaj.CalcularSaldoEfectivo(saldosEfecfoCaja)
                    Dim diferencia As Decimal = ClsVariablesSesion.Instancia.CajaOperacion.vImporteFondoCaja + Cls.Transferencia.v_total_transferencia
                    Dim valExcedente As Decimal = Math.Round(lSaldoAfccEfectivo, 2) - Math.Round(diferencia, 2)
                    If valExcedente > 0 Then
                        If valExcedente > ClsCaj.ConfiguracionCierreCaja.DiferenciaFaltante.valor_tolerancia Then
                            If ClsCaj.ConfiguracionCierreCaja.bloquear_transferenica_superior_tolerancia Then
                                Throw New Exception("La Transferencia a realizar tiene una diferencia mayor a la tolerancia. Verificar.")
                            End If
                        End If
                    End If
                End If
                ' Payment forms are persisted only when the session has a box operation with an id
                ' above 0.
                If ClsVariablesSesion.Instancia.CajaOperacion.id > 0 Then ClsCaj.PersistirFormasPagoTransferencia(Cls.Transferencia, generarTransferencia, tipoOperacion, transfEfectivo)
                If tipoOperacion = "TRANSFERENCIA" Then
                    If generarTransferencia Then
                        Cls.PersistirTransferencia(ClsVariablesSesion.Instancia.CajaOperacion.caja_id, cbxCajaDestino.SelectedValue, generarTransferencia, txtObservaciones.Text)
                    Else
                        ' Inside this branch tipoOperacion is always TRANSFERENCIA, so the filter
                        ' keeps pending transfers whose having-a-cash-line matches transfEfectivo.
                        ' For example, when transfEfectivo is False, only pending transfers
                        ' without cash lines are deleted before the new one is persisted.
                        Dim t_ls = ClsVariablesSesion.Instancia.CajaOperacion.vLstTransferenciasPendientes.FindAll(Function(x As transferencia)
                                                                                                                       Dim a = If(tipoOperacion = "TRANSFERENCIA", x.lst_TransferenciaLinea.Exists(Function(y) y.vEsEfectivo) = transfEfectivo, True)
                                                                                                                       Return a
                                                                                                                   End Function)
                        Cls.EliminarTransferenciaCierreCaja(t_ls)
                        Cls.PersistirTransferencia(ClsVariablesSesion.Instancia.CajaOperacion.caja_id, cbxCajaDestino.SelectedValue, generarTransferencia, txtObservaciones.Text)
                    End If
                End If
                Cls.gettrn.Commit()
                res = True
            Catch ex As Exception
                Cls.gettrn.Rollback()
                MessageBox.Show(My.Resources.Resources.ERROR_GUARDAR & vbNewLine & ex.Message, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
            ' After a commit the form closes before the success message. With cash control, an
            ' opening refreshes the status bar, and openings, counts and generated transfers print
            ' a box report from the first line whose payment form has an id. Without cash control,
            ' a transfer opens its report in the MDI parent.
            If res Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
                MessageBox.Show(My.Resources.Resources.EXITO_GUARDAR, "Éxito", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                If caja.UsaControlDeCaja Then
                    Select Case tipoOperacion.ToUpper
                        Case "APERTURA"
                            ClsVariablesSesion.Instancia.ActualizarBarraDeEstado()
                        Case "TRANSFERENCIA".ToUpper
                        Case "ARQUEO".ToUpper
                    End Select
                    If {"APERTURA", "ARQUEO"}.Contains(tipoOperacion) Or (tipoOperacion = "TRANSFERENCIA" AndAlso generarTransferencia) Then
                        Dim c As New ClsCaja
                        ClsVariablesSesion.Instancia.CajaOperacion.lstCajaFormaPago = Nothing
                        Dim y As transferencia_linea = Cls.Transferencia.lst_TransferenciaLinea.Find(Function(x As transferencia_linea) x.CajaFormaPago.id > 0)
                        If y IsNot Nothing Then
                            y.CajaFormaPago.CajaOperacion = Nothing
                            c.ReporteCaja(y.CajaFormaPago)
                        End If
                    End If
                Else
                    If tipoOperacion = "TRANSFERENCIA" Then
                        Dim c As New FrmConsultaReports
                        With c
                            .MdiParent = MdiParent
                            .ReporteTransferencia(Cls.Transferencia)
                            .Show()
                        End With
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works only when a transferencia is given; the report is built from cajaFormaPago alone. The
    ''' report form is shown, and this form closes with DialogResult OK.
    ''' </summary>
    Public Sub cargarReporte(transferecia As transferencia, cajaFormaPago As caja_forma_pago, cajaOperacion As caja_operacion, esCierreDeCaja As Boolean)
        If transferecia IsNot Nothing Then
            Dim frmQuery = New FrmConsultaReports()
            Dim rpt As New rptComprobanteCaja
            rpt.CargarDatos(cajaFormaPago)

            frmQuery.ReportViewer1.Report = rpt
            frmQuery.ReportViewer1.RefreshReport()
            frmQuery.Show()
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub btoCancelar_Click(sender As Object, e As EventArgs) Handles btoCancelar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing is never cancelled here, even with unsaved lines.
    ''' </summary>
    Private Sub FrmTransferenciaTodo_Closing(sender As Object, e As ComponentModel.CancelEventArgs) Handles Me.Closing
        e.Cancel = False
    End Sub

End Class
