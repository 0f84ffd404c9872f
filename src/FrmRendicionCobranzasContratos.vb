' Manages the settlement of a collector's collections. Pending receipts are loaded through
' ClsCobranzas into a grid, where the user can remove rows, edit payments or view attachments
' before confirming. Confirming stamps each receipt with the chosen date and the session's cash
' operation, then generates its accounting in its own transaction. It then records one accrual for
' the committed receipts through ClsDevengamientos, plus commission accruals when the collector
' has an active collection commission and an active supplier. ClsCob.lstRecibos is the shared
' state: searches fill it, removals and payment edits change it, RefrescarGrilla projects it into
' the grid, and confirmation drops it. Option Compare Text makes the string comparisons here
' case-insensitive, such as the payment-type checks.
Option Compare Text
Imports modEntities
Imports modEstilos
Imports modFunciones
Imports modFunciones.FuncUtiles
Imports modImagenes
Imports modPermisos
Imports modReportes
Imports modWebServices

Public Class FrmRendicionCobranzasContratos
    ''' <summary>
    ''' Holds the working receipt list and a single "current" Recibo. Handlers that act on a grid
    ''' row assign ClsCob.Recibo before calling into it, and the binding handler also overwrites it.
    ''' </summary>
    Private ClsCob As New ClsCobranzas
    Private ClsDev As New ClsDevengamientos
    Protected Log As String = ""
    ''' <summary>
    ''' Accrual types for the embedded accruals tab. The field initializer below passes this list
    ''' before Load fills it, and AgregarPestanias builds a fresh FrmAdmDevengamientos with the same
    ''' list reference after the values are added.
    ''' </summary>
    Private lstTipoDev As New List(Of String)
    Friend WithEvents frmAdmDevengamientos As FrmAdmDevengamientos = New FrmAdmDevengamientos(lstTipoDev)
    ''' <summary>
    ''' Guard so that unchecking cbxAutFechaRec in code, after a denied authorization, does not run
    ''' the permission check a second time inside the CheckedChanged handler.
    ''' </summary>
    Private pedirAutorizacionNodificarFechaRec As Boolean = True
    ''' <summary>
    ''' True unless the Boolean constructor passes False, so the parameterless constructor gives
    ''' contract mode.
    ''' </summary>
    Private deContrato As Boolean = True
#Region "DIMENSION DE LA VENTANA"
    Public Sub New(ReciboDeContratos As Boolean)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        deContrato = ReciboDeContratos


    End Sub
    Public Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
    End Sub
#End Region 'DIMENSION DE LA VENTANA
#Region "FUNCIONES DE LA VENTANA"
    ''' <summary>
    ''' Order matters. The accrual types are added before AgregarPestanias builds the accruals tab,
    ''' and the mode is applied before the grid is used. Assigning cbxAutFechaRec.Checked below
    ''' raises cbxAutFechaRec_CheckedChanged whenever the value actually changes.
    ''' </summary>
    Private Sub FrmFacturacionMasiva_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        dgvRecibos.AutoGenerateColumns = False
        lstTipoDev.Add("RENDICION COBRANZAS CONTRATOS")
        lstTipoDev.Add("RENDICION COBRANZAS COMISIONES")
        AdecuarPantalla()
        CargarUsuariosCobradores()
        AgregarPestanias()
        ValidarFechaRecibo()
        If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "MODIFICAR FECHA RECIBO RENDICION", False, "", "Creado dinamicamente, agregar descripcion") Then
            cbxAutFechaRec.Checked = True
            dtpFechaRecibo.Enabled = True
        Else
            cbxAutFechaRec.Checked = False
            dtpFechaRecibo.Enabled = False
        End If
        ' Points the grid finder at the receipts grid; F3 in the KeyDown handler makes it visible.
        GridFinder1.Grilla = dgvRecibos
    End Sub
    ''' <summary>
    ''' Changes the screen only in general collections mode. It hides the commission and
    ''' unpaid-installment columns and the commission group, and shows the payment-detail column and
    ''' the edit-payments and attachment buttons. Contract mode keeps the designer layout.
    ''' </summary>
    Private Sub AdecuarPantalla()
        If Not deContrato Then
            Me.Text = "Rendición de Cobranzas"
            colInfoComision.Visible = False
            colComision.Visible = False
            colTieneCuotasImpagas.Visible = False
            colDetallePagos.Visible = True
            gbxComisiones.Visible = False
            btnModificarPagos.Visible = True
            btnVerComprobanteAdjunto.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' A user qualifies as a collector when any of its roles has a "PERMISOS" additional value
    ''' containing "COBRADOR RENDICION". The Exists check on entidad_id keeps a user with several
    ''' qualifying roles from being listed twice. The combo binds by id, so SelectedValue is the
    ''' user id later written to usuario_id on confirmation.
    ''' </summary>
    Private Sub CargarUsuariosCobradores()
        Dim lstCobradores As New List(Of usuario)
        For Each usu In ClsEnumerados.Instancia.lst_UsuariosActivos
            For Each ur In usu.lst_UsuarioRol
                If ur.Rol.getAdicional("PERMISOS") IsNot Nothing Then
                    If ur.Rol.getAdicional("PERMISOS").Contains("COBRADOR RENDICION") Then
                        If Not (lstCobradores.Exists(Function(x) x.entidad_id = usu.entidad_id)) Then
                            lstCobradores.Add(usu)
                        End If
                    End If
                End If
            Next
        Next
        With cbxCobrador
            .ValueMember = "id"
            .DisplayMember = "ApeyNom"
            .DataSource = lstCobradores
        End With

    End Sub
    Private Sub AgregarPestanias()
        ' Rebuilds the form with lstTipoDev now filled; the tab is added only when the user has
        ' permission for that form.
        frmAdmDevengamientos = New FrmAdmDevengamientos(lstTipoDev)
        If ClsPermisos.getPermisoForm(frmAdmDevengamientos) Then
            frmAdmDevengamientos.Iniciar(False)
            tabPrincipal.TabPages.Add(frmAdmDevengamientos.Pestaña)
        End If
    End Sub

    ''' <summary>
    ''' Keeps the receipt date between the start of the latest original receipt day and the end of
    ''' today. With receipts dated the 3rd and the 5th, MinDate becomes the start of the 5th, so the
    ''' settlement cannot be dated before any receipt it includes. With no rows, the minimum is the
    ''' start of today.
    ''' </summary>
    Private Sub ValidarFechaRecibo()
        dtpFechaRecibo.MaxDate = FechaHoraHastaFin(modEntities.ClsVariablesSesion.Instancia.FechaHoy)
        If dgvRecibos.RowCount > 0 AndAlso ClsCob.lstRecibos.Any Then
            Dim oFecha = FechaHoraDesdeInicio(ClsCob.lstRecibos.Select(Function(x) x.fechahora).Max)
            dtpFechaRecibo.MinDate = oFecha
        Else
            dtpFechaRecibo.MinDate = FechaHoraDesdeInicio(ClsVariablesSesion.Instancia.FechaHoy)
        End If
    End Sub
    ''' <summary>
    ''' A search by number looks across every collector (cualquierCobrador True). The box is then
    ''' cleared so the next number starts empty; an empty box only shows the error.
    ''' </summary>
    Private Sub btnBuscarRecibo_Click(sender As Object, e As EventArgs) Handles btnBuscarRecibo.Click
        If txtNroRecibo.Text <> "" Then
            BuscarRecibosPendientes(True)
            txtNroRecibo.Text = ""
            ErrorProvider1.SetError(Me.txtNroRecibo, Nothing)
        Else
            ErrorProvider1.SetError(Me.txtNroRecibo, "Debe ingresar Nro. de Recibo")
        End If

    End Sub
    ''' <summary>
    ''' Projects each receipt into an anonymous row. The recibo property keeps the entity reachable
    ''' through DataBoundItem, which other handlers read late-bound. Commission is computed only
    ''' when the user's collection commission id is nonzero, otherwise 0, and the commissions total
    ''' uses the same rule. The date limits are re-checked at the end because MinDate depends on the
    ''' list.
    ''' </summary>
    Private Sub RefrescarGrilla()
        If ClsCob.lstRecibos.Any Then
            dgvRecibos.DataSource = ClsCob.lstRecibos.Select(Function(r) New With {.recibo_id = r.id,
                          .vNroRecibo = r.nro_recibo,
                          .vFecha = r.fechahora,
                          .ApeyNom = r.Cliente.ApeyNom,
                          .vDetalle = If(r.lst_ReciboLinea.Any, r.lst_ReciboLinea.First.descripcion, ""),
                          .vObservacion = r.observaciones,
                          .vTotal = r.v_total,
                          .recibo = r,
                          .vStrComision = r.Usuario.vComisionCobranza.vStrNombreTipoValor,
                          .vTotalComision = If(r.Usuario.vComisionCobranza.id <> 0, r.Usuario.vComisionCobranza.vTotalComision(r.v_total), 0),
                          .vTieneCuotasImpagas = If(r.vTieneCuotasImpagas, "SI", "NO"),
                          .vDetallePagos = r.vDetallePagos}).ToList
            lblTotal.Text = String.Format("Total: {0:c}", ClsCob.lstRecibos.Sum(Function(l) l.v_total))
            lblTotalReg.Text = String.Format("Total Registro: {0}", ClsCob.lstRecibos.Count)
            lblTotalComisiones.Text = String.Format("Total Comisiones: {0:c}", ClsCob.lstRecibos.Sum(Function(l) If(l.Usuario.vComisionCobranza.id <> 0, l.Usuario.vComisionCobranza.vTotalComision(l.v_total), 0)))
        Else
            dgvRecibos.DataSource = Nothing
            lblTotal.Text = String.Format("Total: {0:c}", 0)
            lblTotalReg.Text = String.Format("Total Registro: {0}", 0)
            lblTotalComisiones.Text = String.Format("Total Comisiones: {0:c}", 0)
        End If
        ValidarFechaRecibo()
    End Sub

    ''' <summary>
    ''' Runs the search on a worker task while the UI thread pumps messages with DoEvents, so the
    ''' progress form keeps painting. A faulted task's exception is rethrown into the Catch, which
    ''' closes the bar, reports the message and closes this form. The empty-result message and the
    ''' grid refresh follow in every case.
    ''' </summary>
    Private Sub BuscarRecibosPendientes(Optional cualquierCobrador As Boolean = False)
        Dim oCobrador As usuario = CType(cbxCobrador.SelectedItem, usuario)
        Dim cargarBarra As Form = FuncUtiles.CargarBarraDeProgreso
        cargarBarra.TopMost = True
        Try
            Dim TareaCobradores = New Task(Sub()
                                               ClsCob.BuscarRecibosPendientes(oCobrador, txtNroRecibo.Text, cualquierCobrador)
                                           End Sub)
            TareaCobradores.Start()
            While TareaCobradores.Status <> TaskStatus.RanToCompletion
                Application.DoEvents()
                If TareaCobradores.IsFaulted Then
                    Throw TareaCobradores.Exception
                End If
            End While
            CerrarBarraDeProgreso(cargarBarra)
        Catch ex As Exception
            CerrarBarraDeProgreso(cargarBarra)
            MessageBox.Show("El sistema no puede procesar la consulta, comuníquese con el proveedor del sistema." & vbCrLf &
                                    "Código:" & ex.Message, "Advertencia", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End Try
        If ClsCob.lstRecibos.Count = 0 Then MessageBox.Show("No se encontraron registros", "Atención", MessageBoxButtons.OK)
        RefrescarGrilla()

    End Sub

    ''' <summary>
    ''' ValidateChildren runs dgvRecibos_Validating, so an empty grid on the settlement tab stops
    ''' here. After the confirmation prompt, the cash must be valid and every card or transfer
    ''' payment complete before anything is written.
    ''' </summary>
    Private Sub btnConfirmar_Click(sender As Object, e As EventArgs) Handles btnConfirmar.Click
        If Me.ValidateChildren AndAlso dgvRecibos.RowCount > 0 Then
            If MessageBox.Show("¿Esta seguro que desea generar la Rendición del cobrador " & cbxCobrador.Text & "?", "Generar Rendiciones", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                If Not ClsVariablesSesion.Instancia.Usuario.CajaValida(True) Then Return
                If Not PagosValidos() Then
                    MessageBox.Show("Debe completar los datos de todos los Pagos.", "Validar Pagos", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                Dim bolRet As Boolean = False
                Dim ErrorRecibos As String = ""
                Dim bolCobReservado As Boolean = False
                Dim lstRecibosGen As New List(Of recibo)
                ' The lists below collect only receipts whose transaction committed, so the
                ' accrual and the mailing cover just those.
                If ClsCob.lstRecibos.Any Then
                    Dim lstRecibosCodigos As New List(Of Integer)
                    Dim cargarBarra As New Form
                    Dim ProgresoBarra As New ProgressBar
                    Dim lblContador As New Label
                    cargarBarra = FormularioProgreso(ProgresoBarra, lblContador)
                    ProgresoBarra.Maximum = ClsCob.lstRecibos.Count
                    cargarBarra.Show()
                    ' Each receipt gets its own transaction. A failure rolls back only that
                    ' receipt, appends its error to ErrorRecibos and moves on to the next one.
                    For Each recibo In ClsCob.lstRecibos
                        ClsCob.IniciarTrn()
                        Try
                            With ClsCob
                                .Recibo = recibo
                                With .Recibo
                                    ' Every receipt takes the picker date, and the process
                                    ' operation date follows it. The process timestamp and cash
                                    ' operation come from the session. usuario_id is set to the
                                    ' selected collector, so receipts found by number from another
                                    ' collector are settled under this one.
                                    .fechahora = dtpFechaRecibo.Value
                                    .Proceso.fecha_operacion = .fechahora
                                    .Proceso.fechahora = ClsVariablesSesion.Instancia.FechaHora
                                    .Proceso.caja_operacion_id = ClsVariablesSesion.Instancia.CajaOperacion.id
                                    .usuario_id = cbxCobrador.SelectedValue
                                End With
                                ClsCob.GenerarContabilidadRemitoPendiente()
                                ClsCob.gettrn.Commit()
                                bolRet = True
                                lstRecibosCodigos.Add(ClsCob.Recibo.proceso_id)
                                lstRecibosGen.Add(ClsCob.Recibo)
                            End With
                        Catch ex As Exception
                            cargarBarra.Close()
                            ClsCob.gettrn.Rollback()
                            ErrorRecibos &= String.Format("Error {0} Recibo: {1} - Cliente: {2} {3}", ex.Message, ClsCob.Recibo.nro_recibo, recibo.Cliente.ApeyNom, vbCrLf)
                            ' bolRet reflects only the last step executed; the final success
                            ' message also requires ErrorRecibos to be empty, so any failed
                            ' receipt leads to the log path.
                            bolRet = False
                        End Try
                        ProgresoBarra.Value += 1
                        lblContador.Text = "Generando Recibos: " & CStr(ProgresoBarra.Value) & " de " & ProgresoBarra.Maximum
                        Application.DoEvents()
                    Next
                    cargarBarra.Close()
                    ' The accrual type depends on the mode. The commission stage runs only when
                    ' that accrual persisted, the selected collector has an active "COBRANZA"
                    ' commission, and at least one of its suppliers is active.
                    If lstRecibosCodigos.Any Then
                        Dim descrip = String.Format("Cobrador: {0}", CType(cbxCobrador.SelectedItem, usuario).ApeyNom)
                        If ClsDev.PersistirDevengamiento(If(deContrato, "RENDICION COBRANZAS CONTRATOS", "RENDICION COBRANZAS"), lstRecibosCodigos, descrip) Then
                            If CType(cbxCobrador.SelectedItem, usuario).lst_UsuarioComision.Exists(Function(x) x.Comision.tipo = "COBRANZA" AndAlso Not x.vBaja) Then
                                If CType(cbxCobrador.SelectedItem, usuario).lst_Proveedor.Any AndAlso CType(cbxCobrador.SelectedItem, usuario).lst_Proveedor.Exists(Function(x) Not x.vBaja) Then
                                    Dim devId As Integer = 0
                                    ClsCob.IniciarTrn()
                                    Try
                                        ' Only receipts whose process has journal entries, meaning
                                        ' their accounting was generated, enter the commission
                                        ' accrual. devId is passed in here and afterwards used as
                                        ' the id linked by the commissions accrual.
                                        ClsCob.DevengarComisiones(ClsCob.lstRecibos.FindAll(Function(x) x.Proceso.lstLibroDiario.Any), ErrorRecibos, devId)
                                        ClsCob.gettrn.Commit()
                                        bolRet = True
                                        ' Set only after the commission transaction commits; it
                                        ' gates printing the collectors' commission voucher below.
                                        bolCobReservado = True

                                    Catch ex As Exception
                                        ClsCob.gettrn.Rollback()
                                        ' The error line takes the commission type and user from
                                        ' the first receipt, and the amount from the sum of
                                        ' commissions over the journaled receipts.
                                        ErrorRecibos &= String.Format("Error {0} Comisión: {1} - Usuario: {2} - Total Comisión: ${3} {4}", ex.Message, ClsCob.lstRecibos.First.Usuario.vComisionCobranza.vStrNombreTipoValor, ClsCob.lstRecibos.First.Usuario.ApeyNom, ClsCob.lstRecibos.FindAll(Function(x) x.Proceso.lstLibroDiario.Any).Sum(Function(x) x.Usuario.vComisionCobranza.vTotalComision(x.v_total)), vbCrLf)
                                        bolRet = False
                                    End Try
                                    If bolRet Then
                                        Dim ClsDevComision As New ClsDevengamientos
                                        Dim tmpListint As New List(Of Integer)
                                        tmpListint.Add(devId)
                                        ' A second accrual of type "RENDICION COBRANZAS
                                        ' COMISIONES" links the single devId. Per-receipt
                                        ' commission records then go only to journaled receipts
                                        ' that have no commission recorded yet.
                                        If ClsDevComision.PersistirDevengamiento("RENDICION COBRANZAS COMISIONES", tmpListint, descrip) Then
                                            Dim bolComOk As Boolean = True

                                            ' Each commission record gets its own transaction. On
                                            ' a failure that record is rolled back and the
                                            ' error is recorded, so earlier records stay
                                            ' committed and later ones are not written.
                                            For Each rec In ClsCob.lstRecibos.FindAll(Function(x) x.lst_Comision_Devengada.Count = 0 AndAlso x.Proceso.lstLibroDiario.Any)
                                                ClsDevComision.IniciarTrn()
                                                Try
                                                    ClsDevComision.PersistirComisionDevengamiento(rec, devId)
                                                    ClsDevComision.gettrn.Commit()
                                                Catch ex As Exception
                                                    ClsDevComision.gettrn.Rollback()
                                                    ErrorRecibos &= String.Format("Error {0} Comisión Recibo: {1} {2}", ex.Message, rec.nro_recibo, vbCrLf)
                                                    bolComOk = False
                                                    Exit For
                                                End Try
                                            Next
                                            ' The success message appears only when every
                                            ' commission record in the loop committed.
                                            If bolComOk Then MessageBox.Show("La comisión se generó con éxito.", "Éxito", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        End If
                                    End If
                                Else
                                    ' Without an active supplier the receipts stay settled, but no
                                    ' commission is accrued.
                                    MessageBox.Show("El usuario " & cbxCobrador.Text & " no tiene un proveedor asociado. No se podrá realizar la Rendición de las Comisiones.", "Generar Rendiciones", MessageBoxButtons.OK)
                                End If
                            End If
                        End If

                    End If

                End If
                ' The voucher is printed with a fresh ClsCobranzas over the whole list, not only
                ' the journaled receipts.
                If ClsCob.lstRecibos.Any Then
                    If bolCobReservado Then
                        Dim clsCobr As New ClsCobranzas
                        clsCobr.ImprimirComprobanteComisionesCobradores(ClsCob.lstRecibos)
                    End If
                End If
                ' On full success, receipts are mailed where the point of sale requests it;
                ' otherwise the accumulated errors are written to the desktop log.
                If bolRet AndAlso ErrorRecibos = "" Then
                    MessageBox.Show("La rendición se realizó con éxito.", "Éxito", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    EnviarComprobantesMail(lstRecibosGen)
                Else
                    MessageBox.Show("Ocurrió un error. Se generó un archivo con los detalles en el escritorio.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    GuardarLog(String.Format("Detalles: {0} {1}", vbCrLf, ErrorRecibos))
                End If
                ' The list is dropped and the grid rebound whatever the outcome, so receipts that
                ' failed must be searched again.
                ClsCob.lstRecibos = Nothing
                RefrescarGrilla()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Cancels validation only on the settlement tab with no rows, which makes ValidateChildren in
    ''' btnConfirmar_Click return False; on other tabs the error is cleared.
    ''' </summary>
    Private Sub dgvRecibos_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles dgvRecibos.Validating
        If Me.tabPrincipal.SelectedTab Is Me.tbpRendicion AndAlso dgvRecibos.RowCount = 0 Then
            Me.ErrorProvider1.SetError(Me.dgvRecibos, "No hay ningún registro para procesar")
            e.Cancel = True
            Return
        End If
        Me.ErrorProvider1.SetError(Me.dgvRecibos, Nothing)
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        If MessageBox.Show("¿Esta seguro que desea salir?", "Salir", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Escape goes through the same exit prompt as the cancel button, and F3 shows the grid finder.
    ''' </summary>
    Private Sub FrmRendicionContratos_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnCancelar_Click(sender, e)
        ElseIf e.KeyCode = Keys.F3 Then
            Me.GridFinder1.Visible = True
        End If
    End Sub

    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        DataGridView2Excel(dgvRecibos)
    End Sub

    ''' <summary>
    ''' Checks every card and transfer payment of each receipt that has one. A card needs nonzero
    ''' installments, coupon, collection card, bank and lote_id, plus a non-default date. A transfer
    ''' needs a non-blank reference, a non-default date and a nonzero account. The first failing
    ''' payment ends both loops with False. For example, a card payment complete except for lote_id
    ''' 0 fails. Receipts with only other payment types are not examined.
    ''' </summary>
    Private Function PagosValidos() As Boolean
        PagosValidos = True
        Dim tmpValidTrans = True
        Dim tmpValidPagos = True
        For Each recibo In ClsCob.lstRecibos.FindAll(Function(x) x.lst_Pago.Exists(Function(p) p.Forma_pago.tipo = "TARJETA" OrElse p.Forma_pago.tipo = "TRANSFERENCIA"))
            For Each pago In recibo.lst_Pago
                If pago.Forma_pago.tipo = "TARJETA" Then
                    If pago.PagoTarjeta IsNot Nothing Then
                        If Not (pago.PagoTarjeta.cuotas <> 0 AndAlso pago.PagoTarjeta.fecha <> dbCOLUMNS.getDefaultValue(GetType(Date)) AndAlso pago.PagoTarjeta.cupon <> 0 AndAlso pago.PagoTarjeta.tarjeta_cobro_id <> 0 AndAlso pago.PagoTarjeta.tarjeta_banco_id <> 0) OrElse pago.PagoTarjeta.lote_id = 0 Then
                            tmpValidTrans = False
                        End If
                    Else
                        tmpValidTrans = False
                    End If
                ElseIf pago.Forma_pago.tipo = "TRANSFERENCIA" Then
                    If pago.PagoCuenta IsNot Nothing Then
                        If Not (Not String.IsNullOrWhiteSpace(pago.PagoCuenta.nro_referencia.Trim) AndAlso pago.PagoCuenta.fechahora <> dbCOLUMNS.getDefaultValue(GetType(Date))) OrElse pago.PagoCuenta.banco_sucursal_cuenta_id = 0 Then
                            tmpValidTrans = False
                        End If
                    Else
                        tmpValidTrans = False
                    End If
                End If
                If Not tmpValidTrans Then
                    tmpValidPagos = False
                    Exit For
                End If
            Next
            If Not tmpValidPagos Then
                PagosValidos = False
                Exit For
            End If
        Next

    End Function
    ''' <summary>
    ''' Only receipts whose point of sale has vEnviaMailAdic are sent through ImprimirRecibo; each
    ''' iteration overwrites ClsCob.Recibo.
    ''' </summary>
    Private Sub EnviarComprobantesMail(lstRecibos As List(Of recibo))
        If lstRecibos.Any Then
            For Each r In lstRecibos.FindAll(Function(x) x.PtoVta.vEnviaMailAdic).ToList
                ClsCob.Recibo = r
                ClsCob.ImprimirRecibo(True, True, False, False, False, False, False)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Removes each selected row's receipt from the list by reference, read late-bound from the
    ''' row's recibo property. Rebinding happens once after the loop, because a rebind inside the
    ''' loop would replace the rows being enumerated.
    ''' </summary>
    Private Sub btnQuitarRecibo_Click(sender As Object, e As EventArgs) Handles btnQuitarRecibo.Click
        If dgvRecibos.SelectedRows.Count > 0 Then
            For Each fRow As DataGridViewRow In dgvRecibos.SelectedRows
                Dim oRec = fRow.DataBoundItem.recibo
                If ClsCob.lstRecibos.Any Then
                    If oRec IsNot Nothing Then
                        ClsCob.lstRecibos.Remove(oRec)
                    End If
                End If
            Next
            RefrescarGrilla()
        End If
    End Sub

    ''' <summary>
    ''' Writes with append False, so each failed confirmation replaces the previous desktop log
    ''' rather than adding to it.
    ''' </summary>
    Private Sub GuardarLog(detalle As String)
        Dim fileReader As String
        fileReader = String.Format("{0}\log_RendicionCobranzasContratos.txt", My.Computer.FileSystem.SpecialDirectories.Desktop)
        My.Computer.FileSystem.WriteAllText(fileReader, String.Format("{0} {1}", detalle, vbCrLf), False)
    End Sub

    ''' <summary>
    ''' Enables menu items from the selection. Removal works with any selection, and edit payments
    ''' needs exactly one row. Debt detail and attachments also need one row, and read CurrentRow's
    ''' receipt to check for unpaid installments or photo ids.
    ''' </summary>
    Private Sub cmsDgvProceso_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsDgvRecibos.Opening
        If dgvRecibos.SelectedRows.Count > 0 Then
            btnQuitarRecibo.Enabled = True
            btnVerDetalleDeuda.Enabled = dgvRecibos.SelectedRows.Count = 1 AndAlso dgvRecibos.CurrentRow.DataBoundItem.Recibo.vTieneCuotasImpagas
            btnModificarPagos.Enabled = dgvRecibos.SelectedRows.Count = 1
            btnVerComprobanteAdjunto.Enabled = (dgvRecibos.SelectedRows.Count = 1 AndAlso dgvRecibos.CurrentRow.DataBoundItem.Recibo.vLstComprobanteFotoId.Count > 0)
        Else
            btnQuitarRecibo.Enabled = False
            btnVerDetalleDeuda.Enabled = False
            btnModificarPagos.Enabled = False
            btnVerComprobanteAdjunto.Enabled = False
        End If
    End Sub

#End Region 'FUNCIONES DE LA VENTANA
#Region "ACCESO A DATOS"


#End Region 'ACCESO A DATOS

#Region "EVENTOS SOBRE LOS CONTROLES"

    ''' <summary>
    ''' Enter in the receipt-number box behaves like the search button.
    ''' </summary>
    Private Sub txtNroCobrador_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNroRecibo.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            btnBuscarRecibo_Click(Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Bulk loading needs its own permission. It searches with an empty number and
    ''' cualquierCobrador False, so only the selected collector's pending receipts come back.
    ''' </summary>
    Private Sub btnAgregarTodos_Click(sender As Object, e As EventArgs) Handles btnAgregarTodos.Click
        If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "AGREGAR RECIBOS MASIVOS RENDICION", True, "", "Creado dinamicamente, agregar descripcion") Then
            txtNroRecibo.Text = ""
            BuscarRecibosPendientes()
        End If
    End Sub

    ''' <summary>
    ''' When permission is granted, the picker simply follows the box. When it is denied, the box is
    ''' unchecked in code with the guard off, so the CheckedChanged raised by that change skips the
    ''' check; the guard is then restored.
    ''' </summary>
    Private Sub cbxAutFechaRec_CheckedChanged(sender As Object, e As EventArgs) Handles cbxAutFechaRec.CheckedChanged
        If pedirAutorizacionNodificarFechaRec Then
            If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "MODIFICAR FECHA RECIBO RENDICION", True, "", "Creado dinamicamente, agregar descripcion") Then
                If cbxAutFechaRec.Checked Then
                    dtpFechaRecibo.Enabled = True
                Else
                    dtpFechaRecibo.Enabled = False
                End If
            Else
                pedirAutorizacionNodificarFechaRec = False
                cbxAutFechaRec.Checked = False
                dtpFechaRecibo.Enabled = False
                pedirAutorizacionNodificarFechaRec = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the client's installments dialog only for receipts with unpaid installments; the
    ''' dialog result is not used.
    ''' </summary>
    Private Sub btnVerDetalleDeuda_Click(sender As Object, e As EventArgs) Handles btnVerDetalleDeuda.Click
        If dgvRecibos.CurrentRow IsNot Nothing Then
            Dim oCtaClt As DlgCuotasCliente

            ClsCob.Recibo = CType(dgvRecibos.CurrentRow.DataBoundItem.recibo, recibo)
            If ClsCob.Recibo.vTieneCuotasImpagas Then
                oCtaClt = New DlgCuotasCliente(ClsCob.Recibo.Cliente, ClsCob.Recibo.conciliado, Nothing, True, True, True, False, False)
                With oCtaClt
                    .MdiParent = Me.MdiParent
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then

                    End If
                End With
            Else
            End If
        End If
    End Sub

#End Region 'EVENTOS SOBRE LOS CONTROLES

    ''' <summary>
    ''' Reopens FrmPagos until the loaded payments cover the receipt total or the user gives up.
    ''' Each OK appends the dialog's Tag list to lstPagos, so amounts from successive rounds add up.
    ''' Example: a total of 1000 with 600 loaded, the user continues, adds 400, and 1000 ≥ 1000 ends
    ''' the loop. Cancelling or declining to continue sets lst_Pago to Nothing.
    ''' </summary>
    Private Sub btnModificarPagos_Click(sender As Object, e As EventArgs) Handles btnModificarPagos.Click
        If dgvRecibos.CurrentRow IsNot Nothing Then
            ClsCob.Recibo = CType(dgvRecibos.CurrentRow.DataBoundItem.recibo, recibo)
            Dim lstPagos = New List(Of pago)
            Dim resultPago = False
            Dim obPagos As Form
            Dim iterar As Boolean = True
            While iterar
                obPagos = ClsPermisos.loadForm(New FrmPagos(New List(Of Integer), ClsCob.Recibo), False)
                ' Conciliado and the "COBRANZA" payment context are set only when loadForm returns
                ' the FrmPagos itself.
                If obPagos.GetType Is GetType(FrmPagos) Then
                    With CType(obPagos, FrmPagos)
                        .Conciliado = ClsCob.Recibo.conciliado
                        .ComprobanteFormaPago = "COBRANZA"
                    End With
                End If
                obPagos.MdiParent = Nothing
                If obPagos.ShowDialog = DialogResult.OK Then
                    lstPagos.AddRange(obPagos.Tag)
                    If PagosValidos(lstPagos) Then
                        iterar = False
                        resultPago = True
                    Else
                        If MessageBox.Show("No ha cargado todos los pagos. ¿Desea seguir cargando?", "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                            iterar = True
                        Else
                            ClsCob.Recibo.lst_Pago = Nothing
                            resultPago = False
                            Exit While
                        End If
                    End If
                Else
                    ClsCob.Recibo.lst_Pago = Nothing
                    resultPago = False
                    Exit While
                End If
            End While
            If resultPago Then ClsCob.Recibo.lst_Pago = lstPagos
            RefrescarGrilla()
        End If
    End Sub

    ''' <summary>
    ''' Overload used by payment editing. Both the receipt total and the sum of loaded payments,
    ''' leaving out rows whose EstadoFila is "D", are rounded to 2 decimals away from zero. Paying
    ''' more than the total is accepted. Example: a total of 100.005 rounds to 100.01, and payments
    ''' of 60 and 40.01 give 100.01, so the result is True.
    ''' </summary>
    Friend Function PagosValidos(lstPagos As List(Of pago)) As Boolean
        Dim totPagos As Decimal = Math.Round(ClsCob.Recibo.v_total, 2, MidpointRounding.AwayFromZero)
        Dim totPagosCargados As Decimal = Math.Round(lstPagos.FindAll(Function(x) x.EstadoFila <> "D").Sum(Function(x) x.v_total), 2, MidpointRounding.AwayFromZero)

        Return totPagos <= totPagosCargados
    End Function

    ''' <summary>
    ''' Handles each photo id of the receipt. When neither foto nor fotoReal holds more than one
    ''' byte, a warning is shown. Otherwise the file is saved under MyDocuments in
    ''' "FacturasElectronicas", creating the folder if needed, and named from the receipt's
    ''' prefix-type-number plus the session time's ticks. foto is preferred over fotoReal, and the
    ''' viewer opens afterwards.
    ''' </summary>
    Private Sub btnVerComprobanteAdjunto_Click(sender As Object, e As EventArgs) Handles btnVerComprobanteAdjunto.Click
        If dgvRecibos.CurrentRow IsNot Nothing Then
            ClsCob.Recibo = CType(dgvRecibos.CurrentRow.DataBoundItem.recibo, recibo)
            If ClsCob.Recibo.vLstComprobanteFotoId.Any Then
                For Each c In ClsCob.Recibo.vLstComprobanteFotoId
                    Dim fot = ObtenerPDFRecibo(c)
                    If fot Is Nothing OrElse (((fot.foto Is Nothing OrElse fot.foto.Length <= 1) AndAlso (fot.fotoReal Is Nothing OrElse fot.fotoReal.Length <= 1))) Then
                        MessageBox.Show("No se encontró el archivo en el servidor.", "Archivo no encontrado", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Else
                        Dim dowPath As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                        dowPath = String.Format("{0}\{1}", dowPath, IO.Directory.CreateDirectory(IO.Path.Combine(dowPath, "FacturasElectronicas")).ToString)
                        Dim fName As String = String.Format("{0}", ClsCob.Recibo.v_PrefijoTipoNro)
                        fName = String.Format("{0}_{1}.pdf", fName, ClsVariablesSesion.Instancia.FechaHora.Ticks.ToString)
                        If fot.foto IsNot Nothing AndAlso fot.foto.Length > 1 Then
                            DescargarPDF(fot.foto, dowPath, False, fName)
                        ElseIf fot.fotoReal IsNot Nothing AndAlso fot.fotoReal.Length > 1 Then
                            DescargarPDF(fot.fotoReal, dowPath, False, fName)
                        End If
                        MostrarPDFRecibo(fot)
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing for a non-positive id or when no row is loaded (id stays 0). Otherwise it
    ''' completes the record through ClsFoto.GetWsFotoReal before returning it.
    ''' </summary>
    Private Function ObtenerPDFRecibo(cfi As Integer) As foto
        If IsNumeric(cfi) AndAlso cfi > 0 Then
            Dim foto = New foto
            foto.FillByfoto(cfi, ClsVariablesSesion.Instancia.getConn)
            If foto.id > 0 Then
                ClsFoto.GetWsFotoReal(foto)
                Return foto
            End If
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Opens the image viewer modally with a one-item list whose selected item is the same photo.
    ''' </summary>
    Private Sub MostrarPDFRecibo(fot As foto)
        Dim lstFotos As New List(Of foto)
        lstFotos.Add(fot)
        Dim frmComprobante = New modImagenes.FrmImagen(lstFotos, fot, True, True)
        frmComprobante.ShowDialog()
    End Sub

    ''' <summary>
    ''' The pending-receipts report is filtered by the first receipt's user and by the distinct
    ''' client ids in the list, not by the individual receipts.
    ''' </summary>
    Private Sub btnImprimirRecibosPendientes_Click(sender As Object, e As EventArgs) Handles btnImprimirRecibosPendientes.Click
        If ClsCob.lstRecibos.Any Then
            Dim lstUsr As New List(Of Integer)
            lstUsr.Add(ClsCob.lstRecibos.First.usuario_id)
            Dim lstClienteIds = ClsCob.lstRecibos.Select(Function(r) r.cliente_id).Distinct.ToList
            Dim ofrmCons As New FrmConsultaReports
            Dim orptListado = New rptListadoRecibosPendientes
            orptListado.CargarDatos(Nothing, Nothing, lstUsr, lstClienteIds)
            ofrmCons.ReportViewer1.Report = orptListado
            ofrmCons.ReportViewer1.RefreshReport()
            ofrmCons.Show()

        End If
    End Sub

    ''' <summary>
    ''' After every binding, each row's receipt is found by recibo_id and painted gold when
    ''' npEsDeOtroUsuario is set, which marks receipts belonging to another collector. The loop
    ''' leaves ClsCob.Recibo pointing to the last row's receipt.
    ''' </summary>
    Private Sub dgvRecibos_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvRecibos.DataBindingComplete
        If ClsCob.lstRecibos.Any Then
            For Each row As DataGridViewRow In Me.dgvRecibos.Rows
                Dim index = CInt(row.Cells("recibo_id").Value)
                ClsCob.Recibo = ClsCob.lstRecibos.Find(Function(x) x.id = index)
                'Marcar de otro cobrador
                If ClsCob.Recibo.npEsDeOtroUsuario Then row.DefaultCellStyle.BackColor = Color.Gold
            Next
        End If
    End Sub

End Class
