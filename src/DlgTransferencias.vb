' Lists transfers between branches and cash boxes for a date range, in either direction. It can
' confirm the receipt of one or many pending transfers, delete a transfer, print it or show its
' detail. Load binds the grids and runs a search. The search fills cls.lstTransferencias, and
' FiltrarTransferencias binds a filtered copy of it. Row selection sets cls.Transferencia and the
' grouped lines, and line selection sets cls.lstTransferenciasLineasSelecc for the detail view.
' Every write opens a transaction with cls.IniciarTrn and ends it through cls.gettrn, with Commit
' or Rollback, so cls is the shared state all handlers depend on.
Option Compare Text

Imports modEntities
Imports modEstilos
Imports modFunciones
Imports modPermisos
Imports modReportes
Imports modTarjeta

Public Class DlgTransferencias
    ''' <summary>
    ''' Holds the loaded list, the current transfer, the selected lines and the open transaction
    ''' that all handlers read and write.
    ''' </summary>
    Private cls As New ClsProcesosContables
    ''' <summary>
    ''' Both sources are created with a type rather than data, so the grid columns can bind before
    ''' any list exists.
    ''' </summary>
    Private bgsTransferencias As New BindingSource With {.DataSource = GetType(transferencia)}
    Private bgsLineas As New BindingSource With {.DataSource = GetType(TransferenciaLineaAgrupada)}
    ''' <summary>
    ''' The bold and regular fonts mark which of the two search links, made or received, is active.
    ''' </summary>
    Dim fuenteSel As Font = New Font("Verdana", 10, FontStyle.Bold)
    Dim fuenteNoSel As Font = New Font("Verdana", 9, FontStyle.Regular)
    ''' <summary>
    ''' When True, searches need a valid session cash box and pass its caja_id. When False, they
    ''' pass 0.
    ''' </summary>
    Protected verSoloCajaLogueda As Boolean

    ''' <summary>
    ''' Keeps the existing ClsVariablesSesion.Instancia when no session is given, and always
    ''' restricts searches to the logged cash box.
    ''' </summary>
    Public Sub New(Optional ByVal ClsVarSes As ClsVariablesSesion = Nothing)
        InitializeComponent()
        If ClsVarSes IsNot Nothing Then
            ClsVariablesSesion.Instancia = ClsVarSes
        End If
        verSoloCajaLogueda = True
    End Sub
    ''' <summary>
    ''' Unlike the optional overload, this one overwrites ClsVariablesSesion.Instancia
    ''' unconditionally.
    ''' </summary>
    Public Sub New(ClsVarSes As ClsVariablesSesion, Optional verSoloCajaLogueada As Boolean = True)
        InitializeComponent()
        ClsVariablesSesion.Instancia = ClsVarSes
        Me.verSoloCajaLogueda = verSoloCajaLogueada
    End Sub

    Private Sub DlgTransferencias_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        btnEliminar.Image = My.Resources.Resources.lock
        ' With cash control on, the delete button's visibility comes from the per-form
        ' configuration property, defaulting to hidden. Without cash control, the cash box columns
        ' are hidden instead.
        If caja.UsaControlDeCaja Then
            Dim visualizaEliminar As Boolean = formulario_configuracion.vGetPropiedad(Me.Name, "visualizaEliminar", GetType(Boolean), False)
            btnEliminar.Visible = visualizaEliminar
        Else

            colTransfCaja.Visible = False
            colTransfCajaDestino.Visible = False
        End If
        dgvTransferencias.AutoGenerateColumns = False
        dgvLineas.AutoGenerateColumns = False
        dgvTransferencias.DataSource = bgsTransferencias

        dgvLineas.DataSource = bgsLineas

        ' The live list is bound only until the first FiltrarTransferencias, which replaces it
        ' with a filtered copy.
        bgsTransferencias.DataSource = cls.lstTransferencias
        dtpDesde.Value = cls.get_FirstDay(ClsMain.FechaHoy.AddMonths(-1))
        dtpHasta.Value = ClsMain.FechaHoy

        ' The initial search shows transfers made.
        lklBuscar_LinkClicked(lklRealizadas, Nothing)
    End Sub

    ''' <summary>
    ''' Both links share this handler, and the sender decides the direction passed to
    ''' CargarTransferencias. If CajaValida fails, nothing is reloaded, but the previously loaded
    ''' list is filtered again.
    ''' </summary>
    Private Sub lklBuscar_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lklRecibidas.LinkClicked, lklRealizadas.LinkClicked
        If sender Is lklRealizadas Then
            lklRealizadas.Font = fuenteSel
            lklRecibidas.Font = fuenteNoSel

            dgvDestinoCol.Visible = True
            colTransOrigen.Visible = False
        Else
            lklRecibidas.Font = fuenteSel
            lklRealizadas.Font = fuenteNoSel

            dgvDestinoCol.Visible = False
            colTransOrigen.Visible = True
        End If
        ' The check column's visibility also records the active mode, which the delete handler
        ' reads to repeat the same search.
        colCheck.Visible = sender Is lklRecibidas
        btnAceptarSeleccionadas.Visible = sender Is lklRecibidas
        If verSoloCajaLogueda Then
            If ClsVariablesSesion.Instancia.Usuario.CajaValida(True) Then
                cls.CargarTransferencias(dtpDesde.Value, dtpHasta.Value, sender Is lklRealizadas, ClsVariablesSesion.Instancia.CajaOperacion.caja_id)
            End If
        Else
            cls.CargarTransferencias(dtpDesde.Value, dtpHasta.Value, sender Is lklRealizadas, 0)

        End If
        FiltrarTransferencias()
    End Sub

    Private Sub FiltrarTransferencias()
        ' Pending means usuario_recibio = 0 and confirmed means > 0. The LinkVisited flag of each
        ' filter link is its on/off state, so with both off the grid is empty. The bound list is a
        ' copy, so changes to lstTransferencias only show after this runs again.
        ' The position goes back to the first row: Mono fails when the old one is past the new list's end.
        bgsTransferencias.Position = 0
        bgsTransferencias.DataSource = cls.lstTransferencias.Where(Function(t) (t.usuario_recibio = 0 And lklPendientes.LinkVisited) Or (t.usuario_recibio > 0 And lklConfirmadas.LinkVisited)).ToList
        bgsTransferencias.ResetBindings(False)
    End Sub

    ''' <summary>
    ''' Green marks a received transfer (usuario_recibio &gt; 0) and red a pending one. The
    ''' selection colour is set to match, so a selected row keeps its status colour.
    ''' </summary>
    Private Sub PintarTransferencias()
        For Each row As DataGridViewRow In dgvTransferencias.Rows
            If DirectCast(row.DataBoundItem, transferencia).usuario_recibio > 0 Then
                row.DefaultCellStyle.BackColor = Color.ForestGreen
                row.DefaultCellStyle.SelectionBackColor = Color.ForestGreen
            Else
                row.DefaultCellStyle.BackColor = Color.Firebrick
                row.DefaultCellStyle.SelectionBackColor = Color.Firebrick
            End If
        Next
    End Sub

    Private Sub dgvTransferencias_SelectionChanged(sender As Object, e As EventArgs) Handles dgvTransferencias.SelectionChanged
        ' Position is -1 when the filtered list is empty; under Mono it can still point past a list just emptied.
        If bgsTransferencias.Position > -1 AndAlso bgsTransferencias.Position < bgsTransferencias.Count Then
            cls.Transferencia = DirectCast(bgsTransferencias(bgsTransferencias.Position), transferencia)
            ' vLstTransfLinea reads cls.Transferencia, so the assignment above must come first.
            Dim lst = vLstTransfLinea
            bgsLineas.DataSource = lst
        Else
            cls.Transferencia = Nothing
            bgsLineas.DataSource = Nothing
        End If
        bgsLineas.ResetBindings(False)
    End Sub

    ''' <summary>
    ''' Stores the grouped row's underlying lines for lklVerDetalles_LinkClicked. objeto is Object,
    ''' so lstTL is resolved late bound.
    ''' </summary>
    Private Sub dgvLineas_SelectionChanged(sender As Object, e As EventArgs) Handles dgvLineas.SelectionChanged
        If dgvLineas.CurrentRow IsNot Nothing AndAlso dgvLineas.CurrentRow.DataBoundItem IsNot Nothing Then
            Dim objeto = dgvLineas.CurrentRow.DataBoundItem
            cls.lstTransferenciasLineasSelecc = objeto.lstTL

        Else
            cls.lstTransferenciasLineasSelecc = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Empty, so changing a date does not reload anything until a search link is clicked.
    ''' </summary>
    Private Sub dtpFecha_ValueChanged(sender As Object, e As EventArgs) Handles dtpDesde.ValueChanged, dtpHasta.ValueChanged
    End Sub

    ''' <summary>
    ''' Toggles one filter link and re-filters the already loaded list without querying again. The
    ''' new font keeps the link's family and size and only switches bold on or off.
    ''' </summary>
    Private Sub lklFiltrar_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lklPendientes.LinkClicked, lklConfirmadas.LinkClicked
        With DirectCast(sender, LinkLabel)
            If .LinkVisited Then
                .Font = New Font(.Font.FontFamily.Name, .Font.Size, FontStyle.Regular)
                .LinkVisited = False
            Else
                .Font = New Font(.Font.FontFamily.Name, .Font.Size, FontStyle.Bold)
                .LinkVisited = True
            End If
        End With
        FiltrarTransferencias()
    End Sub

    ''' <summary>
    ''' The menu is cancelled when no row is current. The transfer is refreshed before the test, so
    ''' another user's confirmation is seen. Confirm is enabled only for a pending transfer from
    ''' another branch or another cash box. For example, a pending transfer from the same branch but
    ''' a different box is enabled, while one from the same branch and the same box is not.
    ''' </summary>
    Private Sub cmsTransferencias_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsTransferencias.Opening
        If bgsTransferencias.Position > -1 Then
            cls.Transferencia.Refresh()
            If (cls.Transferencia.usuario_recibio = 0 And (cls.Transferencia.sucursal_origen <> ClsVariablesSesion.Instancia.Sucursal.id Or cls.Transferencia.Proceso.CajaOperacion.caja_id <> ClsVariablesSesion.Instancia.CajaOperacion.caja_id)) Then
                btnConfirmar.Enabled = True
            Else
                btnConfirmar.Enabled = False
            End If
        Else
            e.Cancel = True
        End If
        ' Delete is allowed only while the transfer is still pending.
        If cls.Transferencia IsNot Nothing Then
            btnEliminar.Enabled = (cls.Transferencia.usuario_recibio = 0)
        End If
    End Sub


    ''' <summary>
    ''' The report form shares this dialog's MDI parent and prints cls.Transferencia.
    ''' </summary>
    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        Dim f As New FrmConsultaReports
        With f
            .MdiParent = Me.MdiParent
            .ReporteTransferencia(cls.Transferencia)
            .Show()
        End With
    End Sub

    Private Sub DlgTransferencias_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Repaints after every rebind, because each binding recreates the rows and loses their
    ''' colours.
    ''' </summary>
    Private Sub dgvTransferencias_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvTransferencias.DataBindingComplete
        PintarTransferencias()
    End Sub

    ''' <summary>
    ''' Toggles the check cell by hand. An unset cell holds Nothing, and Nothing = True evaluates
    ''' False, so the first click checks it.
    ''' </summary>
    Private Sub dgvTransferencias_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvTransferencias.CellContentClick
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = colCheck.Index Then
            Dim chk = dgvTransferencias.Rows(e.RowIndex).Cells(colCheck.Index)
            chk.Value = Not (chk.Value = True)
        End If
    End Sub

    ''' <summary>
    ''' One row of the lines grid: the lines that share a payment type and detail, with their summed
    ''' amount, keeping the originals in lstTL.
    ''' </summary>
    Public Class TransferenciaLineaAgrupada

        Public Property TipoPago As String
        Public Property Detalle As String
        Public Property Importe As Decimal
        Public Property lstTL As List(Of transferencia_linea)
    End Class
    ''' <summary>
    ''' The anonymous key uses Key fields, so groups compare by both values. For example, lines cash
    ''' 100, cash 50 and card 30, all with the same detail, give two rows: cash 150 and card 30.
    ''' Requires cls.Transferencia to be set.
    ''' </summary>
    Public ReadOnly Property vLstTransfLinea As List(Of TransferenciaLineaAgrupada)
        Get

            Dim lstTL = cls.Transferencia.lst_TransferenciaLinea
            Return lstTL _
                .GroupBy(Function(tl) New With {Key .TipoPago = tl.vTipoPago, Key .Detalle = tl.vDetalle}, Function(b, c) New With {b.TipoPago, b.Detalle, .Group = c}) _
                .Select(Function(b) New TransferenciaLineaAgrupada With {.TipoPago = b.TipoPago, .Detalle = b.Detalle, .Importe = b.Group.Sum(Function(x) x.importe), .lstTL = b.Group.ToList}) _
                .ToList()
        End Get
    End Property

    Private Sub btnConfirmar_Click(sender As Object, e As EventArgs) Handles btnConfirmar.Click
        If Not ClsVariablesSesion.Instancia.Usuario.CajaValida(True) Then Exit Sub
        Dim t = cls.Transferencia
        ' The default button is the second one, No, so pressing Enter does not confirm.
        Dim resp = MessageBox.Show("¿Confirma la transferencia de " + t.SucursalOrigen.v_EmpresaSucursal + " por un total de $" + [String].Format("{0:C2}", t.v_total_transferencia) + "?", "Confirmación", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2)

        If resp = Windows.Forms.DialogResult.Yes Then
            cls.IniciarTrn()
            Try
                cls.PersistirRecepcionTransferencia(Nothing)
                cls.gettrn.Commit()
                MessageBox.Show("La operación se ha realizado con éxito.", "Éxito")
                ' The transfer leaves the local list only after Commit succeeds. On failure, the
                ' rollback leaves the list and grid unchanged.
                cls.lstTransferencias.Remove(cls.Transferencia)
                bgsTransferencias.ResetBindings(False)
                FiltrarTransferencias()
            Catch exNet As Exception
                cls.gettrn.Rollback()
                MessageBox.Show("Ha ocurrido un error al intentar guardar los cambios." + vbCrLf + exNet.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Accepts every checked row after re-reading each one and applying the same rule as the
    ''' context menu. Each transfer gets its own transaction, so one failure does not undo the
    ''' others. For example, with 5 checked and 1 already received, omitidas is 1. If 1 of the other
    ''' 4 then fails, the message reports 3 received, 1 omitted and the failing number, with the
    ''' title Atención.
    ''' </summary>
    Private Sub btnAceptarSeleccionadas_Click(sender As Object, e As EventArgs) Handles btnAceptarSeleccionadas.Click
        If Not ClsVariablesSesion.Instancia.Usuario.CajaValida(True) Then Exit Sub

        Dim lstTransf As New List(Of transferencia)
        For Each row As DataGridViewRow In dgvTransferencias.Rows
            Dim valor = row.Cells(colCheck.Index).Value
            ' A cell never clicked holds Nothing, which compares unequal to True, so its row is
            ' skipped.
            If valor = True AndAlso row.DataBoundItem IsNot Nothing Then
                lstTransf.Add(CType(row.DataBoundItem, transferencia))
            End If
        Next
        If Not lstTransf.Any Then
            MessageBox.Show("Seleccione al menos una transferencia para aceptar.", "Atención")
            Exit Sub
        End If

        Dim lstTransfFiltradas As New List(Of transferencia)
        Dim omitidas As Integer = 0
        For Each t In lstTransf
            t.Refresh()
            If t.usuario_recibio = 0 AndAlso (t.sucursal_origen <> ClsVariablesSesion.Instancia.Sucursal.id OrElse t.Proceso.CajaOperacion.caja_id <> ClsVariablesSesion.Instancia.CajaOperacion.caja_id) Then
                lstTransfFiltradas.Add(t)
            Else
                omitidas += 1
            End If
        Next

        If Not lstTransfFiltradas.Any Then
            MessageBox.Show("Ninguna de las transferencias seleccionadas se puede recibir (ya fueron recibidas o pertenecen a la caja actual).", "Atención")
            Exit Sub
        End If

        Dim total As Decimal = lstTransfFiltradas.Sum(Function(x) x.v_total_transferencia)
        Dim resp = MessageBox.Show("¿Confirma la recepción de " & lstTransfFiltradas.Count() & " transferencia(s) por un total de $" + [String].Format("{0:C2}", total) + "?", "Confirmación", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2)
        If resp <> Windows.Forms.DialogResult.Yes Then Exit Sub

        Dim exitosas As Integer = 0
        Dim errores As New List(Of String)

        For Each t In lstTransfFiltradas
            ' PersistirRecepcionTransferencia gets Nothing, as in btnConfirmar_Click, so the
            ' target goes through cls.Transferencia set here.
            cls.Transferencia = t
            cls.IniciarTrn()
            Try
                cls.PersistirRecepcionTransferencia(Nothing)
                cls.gettrn.Commit()
                cls.lstTransferencias.Remove(t)
                exitosas += 1
            Catch ex As Exception
                cls.gettrn.Rollback()
                errores.Add("Nro " & t.v_nro_transferencia & ": " & ex.Message)
            End Try
        Next

        ' The grid is rebound once after the loop rather than after each transfer.
        bgsTransferencias.ResetBindings(False)
        FiltrarTransferencias()

        Dim mensaje As String = exitosas & " transferencia(s) recibida(s) con éxito."
        If omitidas > 0 Then
            mensaje &= vbCrLf & omitidas & " omitida(s) por no estar pendientes o pertenecer a la caja actual."
        End If
        If errores.Any() Then
            mensaje &= vbCrLf & vbCrLf & "No se pudieron recibir:" & vbCrLf & String.Join(vbCrLf, errores)
        End If

        MessageBox.Show(mensaje, IIf(errores.Any(), "Atención", "Éxito"))
    End Sub



    ''' <summary>
    ''' Needs the delete permission. SePuedeEliminarTransferencia decides inside the transaction.
    ''' The log row is inserted on the same connection and transaction as the deletion, so both
    ''' commit or roll back together. When deletion is refused, the empty transaction is still
    ''' committed and ok stays False.
    ''' </summary>
    Private Sub EliminarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles btnEliminar.Click

        If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "ELIMINAR TRANSFERENCIA", True, "", "Creado dinamicamente, agregar descripcion") Then
            If dgvTransferencias.CurrentRow.DataBoundItem IsNot Nothing Then
                cls.IniciarTrn()
                Dim ok As Boolean
                Try
                    If cls.SePuedeEliminarTransferencia(dgvTransferencias.CurrentRow.DataBoundItem) Then
                        Dim transf As transferencia = dgvTransferencias.CurrentRow.DataBoundItem
                        Dim l As New log("ELIMINAR TRANSFERENCIA", "transferencia", "Transferencia: " & transf.v_nro_transferencia)
                        l.setAdicional("id", transf.id)
                        l.Insert(cls.getConn, cls.gettrn)
                        transf = Nothing
                        cls.EliminarTransferencia(dgvTransferencias.CurrentRow.DataBoundItem)
                        ok = True
                    End If
                    cls.gettrn.Commit()
                Catch ex As Exception
                    cls.gettrn.Rollback()
                    MessageBox.Show(ex.Message)
                End Try
                If ok Then

                    ' Repeats the search in the mode shown, made or received, so the deleted row
                    ' disappears and the others reload.
                    lklBuscar_LinkClicked(If(colCheck.Visible, lklRecibidas, lklRealizadas), Nothing)
                    MessageBox.Show("La operación se ha realizado con éxito.", "Éxito")
                End If
            End If

        End If

    End Sub


    ''' <summary>
    ''' F12 opens the accounting report of the current transfer, only for users authorised for it.
    ''' </summary>
    Private Sub dgvGrillas_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvTransferencias.KeyDown
        Select Case e.KeyCode
            Case Keys.F12
                If usuario_autorizado.EstaAutorizado("REPORTE ASIENTO CONTABLE", 0) Then
                    If sender Is dgvTransferencias Then
                        If dgvTransferencias.CurrentRow IsNot Nothing Then
                            ClsReportes.reporteOperacionInterna(cls.Transferencia, ClsVariablesSesion.Instancia)
                        End If
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Peso and total lines have no per-voucher breakdown, so only a message is shown. Other types
    ''' list each line's voucher detail and formatted amount, keeping the line itself as Objeto. The
    ''' dialog's result triggers nothing.
    ''' </summary>
    Private Sub lklVerDetalles_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lklVerDetalles.LinkClicked
        Dim lstSel As List(Of transferencia_linea) = cls.lstTransferenciasLineasSelecc
        If lstSel IsNot Nothing AndAlso lstSel.Any Then

            If lstSel.First.vTipoPago.ToUpper.Contains("PESOS") OrElse lstSel.First.vTipoPago.ToUpper.Contains("TOTAL") Then
                MessageBox.Show("No se encontraron detalles", "Atención")

            Else
                Dim lo = lstSel.Select(Function(tl) New With {Key .Detalle = tl.vDetalleComprobantes, Key .Importe = (String.Format("{0:C2}", tl.importe)), Key .Objeto = tl}).ToList
                Dim FrmGrilla As New FrmGrillaConBuscador(lo, "Detalles: " & lstSel.First.vTipoPago, False, False)
                ClsEstilo.AplicarEstilo(FrmGrilla, ClsVariablesSesion.Instancia)

                Select Case FrmGrilla.ShowDialog
                    Case Windows.Forms.DialogResult.OK
                End Select
            End If
        End If
    End Sub
End Class
