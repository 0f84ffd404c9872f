' Drives the closing of the current cash register shift: it shows a checklist of what is still
' pending, lets the user settle each item through dialogs, and finally closes the shift. On load
' the form reads the closing configuration and the header, then builds the checklist with
' RefrescarDatos. Each action button opens a modal dialog and then calls RefrescarDatos(True),
' which refreshes the cached operation before rebuilding the checklist. The Cls instance is shared
' by all handlers, together with the session's CajaOperacion; Cls also holds the totals-hiding
' flag and the pending restock list. Confirming reruns the checklist to collect blocking messages,
' may ask for authorization when only the fund is missing, re-checks that the transferred vouchers
' are still available, and then closes the operation. With Option Compare Text, every string
' comparison here, such as tipo = "ARQUEO", ignores case.
Option Compare Text
Imports modEntities
Imports modFunciones
Imports modTarjeta
Imports modEstilos
Imports modPermisos
Public Class FrmCierreCaja

    ''' <summary>
    ''' Single ClsCaja shared by every handler. Its OcultarTotalesCaja flag and
    ''' lstReposicionesPendientesHabitaciones list persist between calls, so a change made in one
    ''' handler is seen by the later dialogs and by the final close.
    ''' </summary>
    Private Cls As New ClsCaja
    ''' <summary>
    ''' Set in Load and read in Shown, so the form can close itself after it has finished loading
    ''' instead of inside the Load handler.
    ''' </summary>
    Dim cajaValida As Boolean = True

    Private Sub FrmCierreCaja_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Clears the session's operation before the header and checklist read it back through the
        ' same property; every later read in this form goes through
        ' ClsVariablesSesion.Instancia.CajaOperacion.
        ClsVariablesSesion.Instancia.CajaOperacion = Nothing

        ' The restock check applies only to the PAPELERA project. This must be set before
        ' RefrescarDatos runs, because RefrescarDatos reads it to decide whether to query restocks
        ' or hide their panel.
        controlarReposicionesHabitaciones = (ClsVariablesSesion.Instancia.cfg.proyecto = cfg_Configuracion.cfg_proyecto.PAPELERA)

        AdecuarEstilos()
        AdecuarConfiguracionCierreCaja()
        CargarDatosCabecera()
        RefrescarDatos(False)
        ' The validity check runs after the screen has been filled. A failure only sets the flag,
        ' and the actual Close happens in the Shown handler.
        If Not ClsVariablesSesion.Instancia.Usuario.CajaValida(True) Then
            cajaValida = False
        End If
    End Sub

    Private Sub FrmCierreCaja_Shown(sender As System.Object, e As System.EventArgs) Handles MyBase.Shown
        If Not cajaValida Then Close()
    End Sub

    ''' <summary>
    ''' For each step that the configuration does not allow to run directly, the management ("Ver")
    ''' button takes over the direct button's size, position and caption, and the direct button is
    ''' hidden. The user then reaches that step only through its dialog.
    ''' </summary>
    Private Sub AdecuarConfiguracionCierreCaja()
        Dim json As npJsonCierreCaja = Cls.ConfiguracionCierreCaja

        If Not json.cierre_lote_fiscal_directo Then
            btnVerCerrarFiscal.Size = btnCerrarFiscal.Size
            btnVerCerrarFiscal.Location = btnCerrarFiscal.Location
            btnCerrarFiscal.Visible = False
            btnVerCerrarFiscal.Text = btnCerrarFiscal.Text
        End If
        If Not json.cierre_lote_posnet_directo Then
            btnVerCerrarTarjetas.Size = btnCerrarTarjetas.Size
            btnVerCerrarTarjetas.Location = btnCerrarTarjetas.Location
            btnCerrarTarjetas.Visible = False
            btnVerCerrarTarjetas.Text = btnCerrarTarjetas.Text
        End If
        If Not json.transferencia_comprobantes_directa Then
            btnVerTransfComprob.Size = btnTransfComprob.Size
            btnVerTransfComprob.Location = btnTransfComprob.Location
            btnTransfComprob.Visible = False
            btnVerTransfComprob.Text = btnTransfComprob.Text
        End If
        ' Looks for the configured fund of the current branch. If the branch has no entry, Find
        ' returns Nothing and the label keeps its text. RefrescarDatos overwrites this label
        ' whenever there is an open shift: it shows the loaded fund or clears it.
        Dim fcs As npJsonCierreCaja.FondoCajaSucursal = json.lstFondoCajaSucursal.Find(Function(x) x.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id)
        If fcs IsNot Nothing Then
            lblFondo.Text = fcs.valor_fondo
        End If
        json = Nothing
    End Sub

    ''' <summary>
    ''' Fills the header from the session's operation. The shift counts as open only if its id is
    ''' positive and it is not closed.
    ''' </summary>
    Private Sub CargarDatosCabecera()
        Dim cajaOp As caja_operacion = ClsVariablesSesion.Instancia.CajaOperacion
        lblNroCaja.Text = cajaOp.Caja.nro

        If cajaOp.id > 0 AndAlso Not cajaOp.vCerrada Then
            ' A shift opened today shows only the short time ("t"), for example 08:30. One opened
            ' on an earlier day shows the short date and time ("g"), so a shift left open
            ' overnight is noticeable.
            If cajaOp.apertura.Date = ClsMain.FechaHoy.Date Then
                lblInicioCaja.Text = cajaOp.apertura.ToString("t")
            Else
                lblInicioCaja.Text = cajaOp.apertura.ToString("g")
            End If
            lblUsuario.Text = cajaOp.Usuario.ApeyNom
        Else
            ' With no open shift, the Confirm button is disabled and marked with the error
            ' provider, so the close cannot start. The header falls back to the logged-in user.
            erpError.SetError(btnConfirmar, "No existe un turno abierto")
            lblUsuario.Text = ClsVariablesSesion.Instancia.Usuario.ApeyNom
            lblInicioCaja.Text = "-"
            btnConfirmar.Enabled = False
        End If
        cajaOp = Nothing

        ' Totals start locked only when the caja hides them and the user lacks the "VER TOTALES
        ' CAJA" permission. In that case the lock button is shown and DesbloquearTotales(False)
        ' hides the difference detail.
        If Cls.OcultarTotalesCaja AndAlso Not ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "VER TOTALES CAJA", False, "", "Creado dinamicamente, agregar descripcion") Then
            btnDesbloquearTotales.Visible = True
            DesbloquearTotales(False)
        Else
            btnDesbloquearTotales.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Applies the global style and then sets the fixed icons. Done first in Load, so the checklist
    ''' icons set later by RefrescarDatos replace these defaults.
    ''' </summary>
    Private Sub AdecuarEstilos()
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)

        pbxInfoCierre.Image = My.Resources.info.ToBitmap
        pbxInfoOtras.Image = My.Resources.info.ToBitmap
        btnDesbloquearTotales.Image = My.Resources.lock
        pbxHechoFiscal.Image = My.Resources.tilde_verde
        pbxHechoTarjetas.Image = My.Resources.tilde_verde
        pbxHechoFondo.Image = My.Resources.tilde_verde
        pbxHechoTransfVal.Image = My.Resources.tilde_verde
        pbxHechoTransfCompr.Image = My.Resources.tilde_verde
        pbxReposicionesPendientes.Image = My.Resources.tilde_verde

        btnCerrarFiscal.Image = My.Resources.tilde_negra
        btnCerrarTarjetas.Image = My.Resources.tilde_negra
        btnTransfComprob.Image = My.Resources.tilde_negra
        btnVerCerrarFiscal.Image = My.Resources.gestionar
        btnVerCerrarTarjetas.Image = My.Resources.gestionar
        btnVerTransfComprob.Image = My.Resources.gestionar
        btnVerReposicionesPteHabitaciones.Image = My.Resources.gestionar
        btnFondoCaja.Image = My.Resources.gestionar
        btnTransfVal.Image = My.Resources.gestionar

        btnConfirmar.Image = My.Resources.tilde_negra
        btnTransfParcial.Image = My.Resources.gastos1
        btnArqueo.Image = My.Resources.gastos1
        btnModificarUsuarioFaltante.Image = My.Resources.buscar


        ' Emphasis colour for numbers, step markers and amounts; the names and titles below use
        ' the second emphasis colour.
        modEstilos.ClsEstilo.AplicarPropiedad(lblNroCaja, "ForeColor", "ColorResaltado")
        modEstilos.ClsEstilo.AplicarPropiedad(lblInicioCaja, "ForeColor", "ColorResaltado")
        modEstilos.ClsEstilo.AplicarPropiedad(lblNro1, "ForeColor", "ColorResaltado")
        modEstilos.ClsEstilo.AplicarPropiedad(lblNro2, "ForeColor", "ColorResaltado")
        modEstilos.ClsEstilo.AplicarPropiedad(lblNro3, "ForeColor", "ColorResaltado")
        modEstilos.ClsEstilo.AplicarPropiedad(lblNro4, "ForeColor", "ColorResaltado")
        modEstilos.ClsEstilo.AplicarPropiedad(lblNro5, "ForeColor", "ColorResaltado")
        modEstilos.ClsEstilo.AplicarPropiedad(lblNro6, "ForeColor", "ColorResaltado")
        modEstilos.ClsEstilo.AplicarPropiedad(lblNro7, "ForeColor", "ColorResaltado")
        modEstilos.ClsEstilo.AplicarPropiedad(lblPtoTransf, "ForeColor", "ColorResaltado")
        modEstilos.ClsEstilo.AplicarPropiedad(lblPtoArqueo, "ForeColor", "ColorResaltado")
        modEstilos.ClsEstilo.AplicarPropiedad(lblFondo, "ForeColor", "ColorResaltado")
        modEstilos.ClsEstilo.AplicarPropiedad(lblTransfVal, "ForeColor", "ColorResaltado")

        modEstilos.ClsEstilo.AplicarPropiedad(lblUsuario, "ForeColor", "ColorResaltado2")
        modEstilos.ClsEstilo.AplicarPropiedad(lblUltTransf, "ForeColor", "ColorResaltado2")
        modEstilos.ClsEstilo.AplicarPropiedad(lblUltArqueo, "ForeColor", "ColorResaltado2")
        modEstilos.ClsEstilo.AplicarPropiedad(lblTitCierre, "ForeColor", "ColorResaltado2") 'ESTE LO NECESITA PORQUE ES UN LABEL GRANDITO...
        modEstilos.ClsEstilo.AplicarPropiedad(lblTitOtras, "ForeColor", "ColorResaltado2")
    End Sub

    ''' <summary>
    ''' Rebuilds the checklist and collects a message in strError for each item that blocks the
    ''' close. The restock check and the non-mandatory voucher case add no message, so they never
    ''' block. strError is always reset first. PedirAutorizacion is an in/out flag: it comes back
    ''' True only if it came in True and the fund is the only missing item. If there is no open
    ''' shift, no check runs, strError stays empty and PedirAutorizacion keeps its incoming value.
    ''' </summary>
    Private Sub RefrescarDatos(ByVal refrescarCache As Boolean, Optional ByRef strError As String = "", Optional ByRef PedirAutorizacion As Boolean = False)
        strError = ""
        Cls.ClsL.AbrirBarraProgreso(100, "Actualizando datos", ProgressBarStyle.Marquee)
        ' Only the button handlers pass True. Load uses the cached operation as is.
        If refrescarCache Then Cls.RefrescarCacheCajaOperacion()

        If ClsVariablesSesion.Instancia.CajaOperacion.id > 0 Then
            Dim cop As caja_operacion = ClsVariablesSesion.Instancia.CajaOperacion
            ' importeInicial is what the drawer should hold before any sales, and saldoEfectivo is
            ' the cash beyond it. Example: cash 1500, fund 1000 and pending transfer 300 give
            ' saldoEfectivo 200.
            Dim ventasEnEfectivo As Decimal = Cls.CalcularSaldoEfectivo(Nothing)
            Dim importeInicial As Decimal = cop.vImporteFondoCaja + cop.vImporteTransfEfectivoPendiente
            Dim saldoEfectivo As Decimal = Math.Round(ventasEnEfectivo - importeInicial, 2)

            If cop.TieneLoteFiscalAbierto Then
                pbxHechoFiscal.Image = My.Resources.notificaciones
                Dim msj = "Aún no ha cerrado los lotes de la Impresora Fiscal."
                ttp.SetToolTip(pbxHechoFiscal, msj)
                strError += msj & vbNewLine
            Else
                pbxHechoFiscal.Image = My.Resources.tilde_verde
                ttp.SetToolTip(pbxHechoFiscal, "No hay lotes de la Impresora Fiscal pendientes para cerrar.")
            End If
            If cop.TieneLotePosnetAbierto Then
                pbxHechoTarjetas.Image = My.Resources.notificaciones
                Dim msj = "Aún no ha cerrado los lotes de Posnet."
                ttp.SetToolTip(pbxHechoTarjetas, msj)
                strError += msj & vbNewLine
            Else
                pbxHechoTarjetas.Image = My.Resources.tilde_verde
                ttp.SetToolTip(pbxHechoTarjetas, "No hay lotes lotes del Posnet para cerrar.")
            End If
            ' The cash transfer counts as done when a transfer is already pending, or when the
            ' cash does not exceed the fund plus pending transfer, both rounded to 2 decimals away
            ' from zero. Example: cash 1000 against a fund of 1000 with no transfer passes as
            ' "nothing to transfer".
            If cop.TieneTransferenciaEfectivoPendiente OrElse Math.Round(ventasEnEfectivo, 2, MidpointRounding.AwayFromZero) <= Math.Round(importeInicial, 2, MidpointRounding.AwayFromZero) Then
                pbxHechoTransfVal.Image = My.Resources.tilde_verde
                lblTransfVal.Text = String.Format("{0:C2}", cop.vImporteTransfEfectivoPendiente)
                If cop.TieneTransferenciaEfectivoPendiente Then
                    ttp.SetToolTip(pbxHechoTransfVal, "Ya ha cargado la transferencia de efectivo.")
                Else
                    ttp.SetToolTip(pbxHechoTransfVal, "No hay efectivo para transferir.")
                End If
            Else
                pbxHechoTransfVal.Image = My.Resources.notificaciones
                lblTransfVal.Text = ""
                Dim msj = "Aún no ha cargado la transferencia de efectivo."
                ttp.SetToolTip(pbxHechoTransfVal, msj)
                strError += msj & vbNewLine
            End If

            ' The user-change button is hidden first and shown again only in the over-tolerance
            ' shortage case, so it never stays visible after the difference changes.
            btnModificarUsuarioFaltante.Visible = False
            If saldoEfectivo = 0 Then
                lblDetalleDiferencia.Text = "Sin diferencia."
            Else
                Dim npCierreCaja As npJsonCierreCaja = Cls.ConfiguracionCierreCaja
                ' A positive saldoEfectivo is labelled FALTANTE. Below the configured tolerance it
                ' is booked to the configured supplier. At or above the tolerance it is booked to
                ' the operation's user. Example: with tolerance 100, a saldo of 50 goes to the
                ' supplier and a saldo of 100 goes to the user.
                If saldoEfectivo > 0 Then
                    lblDetalleDiferencia.Text = "FALTANTE."
                    If saldoEfectivo < npCierreCaja.DiferenciaFaltante.valor_tolerancia Then
                        lblDetalleDiferencia.Text &= String.Format(" Menor a la tolerancia. Se registrará un pago en el proveedor {0} por un total de {1}.",
                                                                   npCierreCaja.DiferenciaFaltante.MenorATolerancia.vProveedor,
                                                                   String.Format("{0:C2}", saldoEfectivo))
                    Else
                        lblDetalleDiferencia.Text &= String.Format(" Mayor a la tolerancia. Se registrará un pago en el usuario {0} por un total de {1}.",
                                                                   ClsVariablesSesion.Instancia.CajaOperacion.Usuario.ApeyNom,
                                                                   String.Format("{0:C2}", saldoEfectivo))
                        btnModificarUsuarioFaltante.Visible = True
                    End If
                Else
                    ' A negative saldoEfectivo is labelled SOBRANTE and is shown as a positive
                    ' amount. Example: -50 is reported as a sale of 50.00 to the configured
                    ' client.
                    lblDetalleDiferencia.Text = String.Format("SOBRANTE. Se registrará una venta en el cliente {0} por un total de {1}.",
                                                                   npCierreCaja.DiferenciaSobrante.vCliente,
                                                                   String.Format("{0:C2}", Math.Abs(saldoEfectivo)))
                End If
                npCierreCaja = Nothing
            End If

            ' There are three states. With nothing to transfer, or everything already transferred,
            ' the item shows green. With pending vouchers, only the branch parameter value "1"
            ' (also the default) makes it a blocking message. Any other value shows the warning
            ' icon without adding to strError.
            If cop.TieneComprobantesParaTransferir() Then
                If cop.TieneComprobantesPendientes() Then

                    If parametro.GetValor("CAJA TRANSFIERE COMPROBANTES", "1", "1=Es obligatorio que se transfieran los comprobantes de caja en esta sucursal. 2=No es obligatorio.", ClsVariablesSesion.Instancia.Sucursal.id, ClsEnumerados.Acceso.PUBLICO, "CAJA") = "1" Then
                        pbxHechoTransfCompr.Image = My.Resources.notificaciones
                        Dim msj = "Hay comprobantes pendientes de transferir."
                        ttp.SetToolTip(pbxHechoTransfCompr, msj)
                        strError += msj & vbNewLine
                    Else
                        pbxHechoTransfCompr.Image = My.Resources.notificaciones
                        Dim msj = "Hay comprobantes pero no es obligatorio transferir."
                        ttp.SetToolTip(pbxHechoTransfCompr, msj)
                    End If
                Else
                    pbxHechoTransfCompr.Image = My.Resources.tilde_verde
                    ttp.SetToolTip(pbxHechoTransfCompr, "Ya ha cargado la transferencia de comprobantes.")
                End If
            Else
                pbxHechoTransfCompr.Image = My.Resources.tilde_verde
                ttp.SetToolTip(pbxHechoTransfCompr, "No hay comprobantes para transferir.")
            End If

            If controlarReposicionesHabitaciones Then
                Dim apertura = ClsVariablesSesion.Instancia.CajaOperacion.apertura
                ' The list is kept on Cls from the shift opening until today, so the view button
                ' shows exactly what this check found.
                Cls.lstReposicionesPendientesHabitaciones = Cls.GetReposicionesPendientesHabitaciones(apertura, ClsVariablesSesion.Instancia.FechaHoy, 0)

                If Cls.lstReposicionesPendientesHabitaciones.Any Then
                    btnVerReposicionesPteHabitaciones.Enabled = True
                    pbxReposicionesPendientes.Image = My.Resources.notificaciones
                    ' The count is of distinct products, not rows. Example: three withdrawal rows
                    ' covering two products report 2.
                    Dim cantElementosDistintos As Integer = Cls.lstReposicionesPendientesHabitaciones.Select(Function(x) x.producto_id).Distinct.Count
                    Dim msj = $"Se encontraron {cantElementosDistintos} producto/s con egresos sin reponer en el turno actual."
                    ttp.SetToolTip(pbxReposicionesPendientes, msj)
                Else
                    btnVerReposicionesPteHabitaciones.Enabled = False
                    pbxReposicionesPendientes.Image = My.Resources.tilde_verde
                    ttp.SetToolTip(pbxReposicionesPendientes, "No hay reposiciones pendientes.")
                End If
            Else
                pnlReposicionStockHabitaciones.Visible = False
            End If

            ' The latest origin time among generated transfers only, so pending transfers do not
            ' move this label.
            If cop.vLstTransferencias.Exists(Function(x) x.vGenerada) Then
                Dim dt As DateTime = cop.vLstTransferencias.FindAll(Function(x) x.vGenerada).Max(Function(x) x.fechahora_origen)
                lblUltTransf.Text = String.Format("Últ. Transf.: {0}", dt.ToString("g"))
            Else
                lblUltTransf.Text = ""
            End If

            ' The latest fechahora among the operation's ARQUEO payment records. The label is
            ' empty when there is none.
            If cop.lstCajaFormaPago.Exists(Function(x) x.tipo = "ARQUEO") Then
                Dim ultdt As DateTime = cop.lstCajaFormaPago.FindAll(Function(x) x.tipo = "ARQUEO") _
                                                   .Max(Function(x) x.fechahora)
                lblUltArqueo.Text = String.Format("Últ. Arqueo: {0}", ultdt.ToString("g"))
            Else
                lblUltArqueo.Text = ""
            End If

            ' The fund check runs last on purpose. The PedirAutorizacion test below sees only the
            ' messages of the earlier items, so authorization is offered only when every earlier
            ' check passed.
            If cop.TieneFondoCaja Then
                pbxHechoFondo.Image = My.Resources.tilde_verde
                lblFondo.Text = String.Format("{0:C2}", cop.vImporteFondoCaja)
                ttp.SetToolTip(pbxHechoFondo, "Ya ha cargado el fondo de caja.")
                PedirAutorizacion = False
            Else
                If PedirAutorizacion AndAlso String.IsNullOrWhiteSpace(strError) Then
                    PedirAutorizacion = True
                Else
                    PedirAutorizacion = False
                End If
                pbxHechoFondo.Image = My.Resources.notificaciones
                lblFondo.Text = ""
                Dim msj = "Aún no ha cargado el fondo de caja."
                ttp.SetToolTip(pbxHechoFondo, msj)
                ' The fund message is added even when authorization is requested. btnConfirmar
                ' clears msg after a successful authorization, which is what lets the close go on.
                strError += msj & vbNewLine
            End If
            cop = Nothing
        End If
        Cls.ClsL.CerrarBarraProgreso()
    End Sub

    'SI TIENE ALGUN COMPROBANTE EN CARTERA MGZ O SUC, MUESTRA UN MENSAJE Y RETORNA FALSO
    Private Function ComprobantesEnCartera() As Boolean
        Dim results As Boolean
        Dim cheques_enCartera As New List(Of cheque)
        Dim tarjetas_enSuc As New List(Of pago_tarjeta)
        Dim vales_enSuc As New List(Of pago_vale)

        For Each trnComp As transferencia In ClsVariablesSesion.Instancia.CajaOperacion.vLstTransferenciasComprobantesPendientes

            ' With per-caja control, availability is checked against this caja's portfolio.
            ' Otherwise it uses the branch-level flags of each voucher type.
            If caja.UsaControlDeCaja Then
                Dim cajaId As Integer = ClsVariablesSesion.Instancia.CajaOperacion.caja_id
                cheques_enCartera.AddRange(trnComp.lst_TransferenciaLinea.FindAll(Function(x) x.cheque_id > 0 AndAlso Not x.Cheque.vEnCarteraCaja(cajaId)).Select(Function(x) x.Cheque))
                tarjetas_enSuc.AddRange(trnComp.lst_TransferenciaLinea.FindAll(Function(x) x.pago_tarjeta_id > 0 AndAlso Not x.Pago_tarjeta.vEnCarteraCaja(cajaId)).Select(Function(x) x.Pago_tarjeta))
                vales_enSuc.AddRange(trnComp.lst_TransferenciaLinea.FindAll(Function(x) x.pago_vale_id > 0 AndAlso Not x.Pago_Vale.vEnCarteraCaja(cajaId)).Select(Function(x) x.Pago_Vale))
            Else
                Dim sucId = ClsVariablesSesion.Instancia.Sucursal.id
                cheques_enCartera.AddRange(trnComp.lst_TransferenciaLinea.FindAll(Function(x) x.cheque_id > 0 AndAlso Not x.Cheque.vEnCartera).Select(Function(x) x.Cheque))
                tarjetas_enSuc.AddRange(trnComp.lst_TransferenciaLinea.FindAll(Function(x) x.pago_tarjeta_id > 0 AndAlso Not x.Pago_tarjeta.v_EnSucursal).Select(Function(x) x.Pago_tarjeta))
                vales_enSuc.AddRange(trnComp.lst_TransferenciaLinea.FindAll(Function(x) x.pago_vale_id > 0 AndAlso Not x.Pago_Vale.vEnCarteraSucursal).Select(Function(x) x.Pago_Vale))
            End If
        Next


        ' The message lists only the non-empty groups, for example "Cheques: 123, 456" followed by
        ' "Vales: 789", with each group on its own line.
        If cheques_enCartera.Any OrElse tarjetas_enSuc.Any OrElse vales_enSuc.Any Then
            Dim msg = "Los siguientes comprobantes ya no están disponibles:" & vbNewLine
            If cheques_enCartera.Any Then
                msg &= String.Format("Cheques: {0}{1}", String.Join(", ", cheques_enCartera.Select(Function(x) x.nro_cheque)), vbNewLine)
            End If
            If tarjetas_enSuc.Any Then
                msg &= String.Format("Cupones: {0}{1}", String.Join(", ", tarjetas_enSuc.Select(Function(x) x.v_cuponLote)), vbNewLine)
            End If
            If vales_enSuc.Any Then
                msg &= String.Format("Vales: {0}{1}", String.Join(", ", vales_enSuc.Select(Function(x) x.vNroComprobante)), vbNewLine)
            End If
            MessageBox.Show(msg, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            results = False
        Else
            results = True
        End If
        Return results
    End Function

    Private Sub btnCerrarFiscal_Click(sender As System.Object, e As System.EventArgs) Handles btnCerrarFiscal.Click
        ' Acts only when a fiscal lot is open. The question defaults to No, and the checklist is
        ' refreshed with a fresh cache only after the lots are closed.
        If ClsVariablesSesion.Instancia.CajaOperacion.TieneLoteFiscalAbierto Then
            Dim cantLotes = ClsVariablesSesion.Instancia.CajaOperacion.vLstLoteFiscalAbiertos.Count
            If MessageBox.Show(String.Format("Hay {0} lotes fiscales abiertos. ¿Desea cerrarlos?", cantLotes), "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                Cls.CerrarLotesFiscales()
                RefrescarDatos(True)
            End If
        End If
    End Sub

    Private Sub btnVerCerrarFiscal_Click(sender As System.Object, e As System.EventArgs) Handles btnVerCerrarFiscal.Click
        ' Clearing MdiParent lets ShowDialog run, because a modal dialog cannot be an MDI child.
        ' The checklist is refreshed whatever the dialog result, since lots may have been closed
        ' inside it.
        Dim f As Form = ClsPermisos.loadMForm(New DlgLotesFiscales(True, Cls.OcultarTotalesCaja))
        f.MdiParent = Nothing
        f.ShowDialog()
        RefrescarDatos(True)
    End Sub

    Private Sub btnCerrarTarjetas_Click(sender As System.Object, e As System.EventArgs) Handles btnCerrarTarjetas.Click
        ' Same flow as the fiscal button, but for open posnet lots.
        If ClsVariablesSesion.Instancia.CajaOperacion.TieneLotePosnetAbierto Then
            Dim cantLotes = ClsVariablesSesion.Instancia.CajaOperacion.vLstLotePosnetAbiertos.Count
            If MessageBox.Show(String.Format("Hay {0} lotes de posnets abiertos. ¿Desea cerrarlos?", cantLotes), "Atención",
                               MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                Cls.CerrarLotesPosnets()
                RefrescarDatos(True)
            End If
        End If
    End Sub

    Private Sub btnVerCerrarTarjetas_Click(sender As System.Object, e As System.EventArgs) Handles btnVerCerrarTarjetas.Click
        ' Opens the card lots dialog and refreshes afterwards whatever its result, as with the
        ' fiscal lots.
        Dim f As Form = ClsPermisos.loadMForm(New DlgLotes("A", Nothing, True, Cls.OcultarTotalesCaja))
        f.MdiParent = Nothing
        f.ShowDialog()
        RefrescarDatos(True)
    End Sub

    Private Sub btnFondoCaja_Click(sender As System.Object, e As System.EventArgs) Handles btnFondoCaja.Click
        Dim formNombre = "CIERRE"
        ' The hide-totals flag is passed on only when loadMForm returned exactly this form type.
        ' Any other form is shown as is. The checklist is refreshed only when the dialog returns
        ' OK.
        Dim f As Form = ClsPermisos.loadMForm(New FrmFormasPagoCaja(formNombre, True, True, False, False, False, False))
        If f.GetType Is GetType(FrmFormasPagoCaja) Then
            DirectCast(f, FrmFormasPagoCaja).OcultarTotalesCaja = Cls.OcultarTotalesCaja
        End If
        f.MdiParent = Nothing
        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            RefrescarDatos(True)
        End If
    End Sub

    Private Sub btnTransfVal_Click(sender As System.Object, e As System.EventArgs) Handles btnTransfVal.Click
        Dim formNombre = "TRANSFERENCIA"
        ' Same dialog as the fund but in TRANSFERENCIA mode, used to load the cash transfer that
        ' the checklist verifies.
        Dim f As Form = ClsPermisos.loadMForm(New FrmFormasPagoCaja(formNombre, True, True, False, False, False, False))
        If f.GetType Is GetType(FrmFormasPagoCaja) Then
            DirectCast(f, FrmFormasPagoCaja).OcultarTotalesCaja = Cls.OcultarTotalesCaja
        End If
        f.MdiParent = Nothing
        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            RefrescarDatos(True)
        End If
    End Sub

    Private Sub btnTransfComprob_Click(sender As System.Object, e As System.EventArgs) Handles btnTransfComprob.Click
    End Sub

    Private Sub btnVerTransfComprob_Click(sender As System.Object, e As System.EventArgs) Handles btnVerTransfComprob.Click
        ' TRANSFERENCIA mode with a different set of flags, used for the voucher transfer step
        ' that the configuration routes through a dialog.
        Dim f As Form = ClsPermisos.loadMForm(New FrmFormasPagoCaja("TRANSFERENCIA", True, False, True, True, True, False))
        If f.GetType Is GetType(FrmFormasPagoCaja) Then
            DirectCast(f, FrmFormasPagoCaja).OcultarTotalesCaja = Cls.OcultarTotalesCaja
        End If
        f.MdiParent = Nothing
        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            RefrescarDatos(True)
        End If
    End Sub

    ''' <summary>
    ''' Reached only in the over-tolerance shortage case. The user chosen in the dialog comes from
    ''' its Tag. The previous extra user is cleared before the new id is set, and the change is
    ''' saved through Cls's connection and transaction.
    ''' </summary>
    Private Sub btnModificarUsuarioFaltante_Click(sender As System.Object, e As System.EventArgs) Handles btnModificarUsuarioFaltante.Click
        Dim frmB As New modEntidad.DlgUsuarios(ClsVariablesSesion.Instancia)
        frmB.MdiParent = Nothing
        If frmB.ShowDialog() = DialogResult.OK Then
            ClsVariablesSesion.Instancia.CajaOperacion.ClearUsuarioDifAdic()
            ClsVariablesSesion.Instancia.CajaOperacion.vUsuarioDifIdAdic = DirectCast(frmB.Tag, usuario).id
            ClsVariablesSesion.Instancia.CajaOperacion.Update(Cls.getConn, Cls.gettrn)
        End If
    End Sub

    Private Sub btnTransfParcial_Click(sender As System.Object, e As System.EventArgs) Handles btnTransfParcial.Click
        ' All sections are enabled. The last-but-one argument is True only if a payment form of
        ' tipo "TRANSFERENCIA A RENDIR" exists.
        Dim verPrestamoDinero = True
        Dim verSeñas = True
        Dim verGastos = True
        Dim verOtrosCobros = True
        Dim verOtrosPagos = True
        Dim f As Form = ClsPermisos.loadMForm(New FrmTransferenciaTodo(verPrestamoDinero, verSeñas, verGastos, verOtrosCobros, verOtrosPagos, ClsEnumerados.Instancia.Formas_Pago.Exists(Function(fp) fp.tipo = "TRANSFERENCIA A RENDIR"), True))
        If f.GetType Is GetType(FrmTransferenciaTodo) Then
            DirectCast(f, FrmTransferenciaTodo).OcultarTotalesCaja = Cls.OcultarTotalesCaja
        End If
        f.MdiParent = Nothing
        If f.ShowDialog = DialogResult.OK Then
            RefrescarDatos(True)
        End If
    End Sub

    Private Sub btnArqueo_Click(sender As System.Object, e As System.EventArgs) Handles btnArqueo.Click
        Dim formNombre = "ARQUEO"
        ' Records a cash count. A saved count moves the "Últ. Arqueo" label on the next refresh.
        Dim f As Form = ClsPermisos.loadMForm(New FrmFormasPagoCaja(formNombre, True, True, False, False, False, False))
        If f.GetType Is GetType(FrmFormasPagoCaja) Then
            DirectCast(f, FrmFormasPagoCaja).OcultarTotalesCaja = Cls.OcultarTotalesCaja
        End If
        f.MdiParent = Nothing
        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            RefrescarDatos(True)
        End If
    End Sub

    Private Sub lklReporte_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lklReporte.LinkClicked
        ' The report needs a CIERRE record. If none exists yet, a temporary one is built for the
        ' current operation, and it copies the payment form of the first record that has one.
        Dim cop As caja_forma_pago = ClsVariablesSesion.Instancia.CajaOperacion.lstCajaFormaPago.Find(Function(x) x.tipo = "CIERRE")
        If cop Is Nothing Then
            cop = New caja_forma_pago
            cop.caja_operacion_id = ClsVariablesSesion.Instancia.CajaOperacion.id
            cop.CajaOperacion = ClsVariablesSesion.Instancia.CajaOperacion
            cop.tipo = "CIERRE"

            Dim copAnterior = ClsVariablesSesion.Instancia.CajaOperacion.lstCajaFormaPago.Find(Function(x) x.forma_pago_id > 0)
            If copAnterior IsNot Nothing Then
                cop.forma_pago_id = copAnterior.forma_pago_id
            End If
            ClsVariablesSesion.Instancia.CajaOperacion.lstCajaFormaPago.Add(cop)
        End If
        Cls.ReporteCaja(cop)
        ClsVariablesSesion.Instancia.CajaOperacion.lstCajaFormaPago = Nothing 'Por si ya pasaron cosas se recarga el valor original de la coleccion desde la BD (la que cargamos en el reporte le meti un cierre temporal solo para que lo imprima)
    End Sub

    Private Sub btnDesbloquearTotales_Click(sender As System.Object, e As System.EventArgs) Handles btnDesbloquearTotales.Click
        ' Uses the detail label's visibility as the lock state. A visible label means the totals
        ' are unlocked and this click locks them; otherwise it tries to unlock.
        If lblDetalleDiferencia.Visible Then
            DesbloquearTotales(False)
        Else
            DesbloquearTotales(True)
        End If
    End Sub

    ''' <summary>
    ''' Unlocking changes state only when the permission check succeeds, and then stays as it was
    ''' otherwise. Locking always succeeds. The flag set here goes to every dialog opened afterwards
    ''' and to the final close.
    ''' </summary>
    Private Sub DesbloquearTotales(ByVal desbloquear As Boolean)
        If desbloquear Then
            If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "VER TOTALES CAJA", True, "", "Creado dinamicamente, agregar descripcion") Then
                Cls.OcultarTotalesCaja = False
                lblDetalleDiferencia.Visible = True
                btnDesbloquearTotales.Image = My.Resources.lock_open
            End If
        Else
            Cls.OcultarTotalesCaja = True
            lblDetalleDiferencia.Visible = False
            btnDesbloquearTotales.Image = My.Resources.lock
        End If
    End Sub

    ''' <summary>
    ''' Stays False unless Load enables it for the PAPELERA project.
    ''' </summary>
    Dim controlarReposicionesHabitaciones As Boolean = False
    Private Sub btnVerReposicionesPteHabitaciones_Click(sender As System.Object, e As System.EventArgs) Handles btnVerReposicionesPteHabitaciones.Click
        If Cls.lstReposicionesPendientesHabitaciones.Any Then
            ' Builds grid rows ordered by the oldest withdrawal first, with the date shown in
            ' short format. The source object is kept in the Objeto column.
            Dim lst = Cls.lstReposicionesPendientesHabitaciones.OrderBy(Function(o) o.fechahora).Select(Function(o) New With {.Habitacion = o.v_Deposito, .Descripcion = o.v_Producto, .UltimoEgreso = o.fechahora.ToString("d"), .Egreso = o.npCanEgreso, .Ingreso = o.npCantIngreso, .Objeto = o})

            Dim frm As Form = New FrmGrillaConBuscador(lst.ToList, "Reposiciones de Stock Pendientes en Habitaciones", False, False)
            ClsEstilo.AplicarEstilo(frm, ClsVariablesSesion.Instancia)
            frm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' pedirAutorizacion starts True so RefrescarDatos can report whether the missing fund is the
    ''' only blocker. The refresh uses a fresh cache, so the decision rests on current data.
    ''' </summary>
    Private Sub btnConfirmar_Click(sender As System.Object, e As System.EventArgs) Handles btnConfirmar.Click
        Dim msg = ""
        Dim pedirAutorizacion As Boolean = True

        RefrescarDatos(True, msg, pedirAutorizacion)
        ' A Yes answer alone is not enough: msg is cleared only if the "MODIFICAR CIERRE DE CAJA"
        ' authorization succeeds. Otherwise the fund message still blocks the close.
        If pedirAutorizacion Then
            Dim msj = "¿Desea cerrar el turno con un fondo de caja cero? Requiere autorización."
            If MessageBox.Show(msj, "Atención",
                                        MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "MODIFICAR CIERRE DE CAJA", True, "", "Creado dinamicamente, agregar descripcion") Then
                    msg = ""
                End If
            End If
        End If

        If Not String.IsNullOrWhiteSpace(msg) Then
            MessageBox.Show("No se puede cerrar el turno. Detalle:" &
                                  vbNewLine & vbNewLine & msg, "Atención",
                                  MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            If MessageBox.Show("¿Está seguro de que desea Cerrar el Turno? Ya no podrá modificar el fondo de caja o los valores a transferir, y las próximas operaciones se realizarán en un nuevo turno.", "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                ' The voucher availability check runs only after the final Yes. If it fails, it
                ' has already shown its message and the form stays open.
                If Not ComprobantesEnCartera() Then Exit Sub

                ' The status bar is updated and the form is closed only when the close succeeds.
                ' On failure the form stays open, so the user can retry.
                If Cls.CerrarCajaOperacionActual(True, Cls.OcultarTotalesCaja) Then
                    ClsVariablesSesion.Instancia.ActualizarBarraDeEstado()
                    Close()
                End If
            End If
        End If
    End Sub

    Private Sub btnCancelar_Click(sender As System.Object, e As System.EventArgs) Handles btnCancelar.Click
        Close()
    End Sub
End Class
