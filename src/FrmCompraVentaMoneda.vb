' Lists an entity's foreign currency buy and sell operations for the session's company, and lets
' the user filter, inspect, reprint, annul and report on them. The constructor stores the session
' and the entity. Load styles the form, reads the permission and applies the default filter
' through ActivarLink, which fills bgsOperacion. Selecting a row copies its bound operation into
' Cls.OperacionMoneda, and the buttons, context menu and F12 handler all act on that operation.
' Option Compare Text makes the string comparisons against tipo and Tag case-insensitive.
Option Compare Text

Imports modEntities
Imports modFunciones
Imports modReportes
Imports modPermisos
Imports modEstilos
Imports modRecursos

Public Class FrmCompraVentaMoneda
    ''' <summary>
    ''' Shared state for every handler: the entity whose operations are listed, the currently
    ''' selected operation and the transaction used by the annulment.
    ''' </summary>
    Private Cls As New ClsOperacionMoneda

    ''' <summary>
    ''' bgsLineas feeds dgvLineas with the lines of the selected operation, while bgsOperacion feeds
    ''' dgvOperaciones with the filtered operation list.
    ''' </summary>
    Private bgsLineas As New BindingSource
    Private bgsOperacion As New BindingSource
    ''' <summary>
    ''' Read once on Load and used to enable the two reprint buttons in the context menu.
    ''' </summary>
    Private permisoOM As Boolean = False
    Private tipoAMostrar As String = ""


    Public Sub New(ByVal ClsVarSes As ClsVariablesSesion, ByVal e As entidad)
        InitializeComponent()
        ' Replaces the shared session instance, so every later read of
        ' ClsVariablesSesion.Instancia in this form uses the session passed here.
        ClsVariablesSesion.Instancia = ClsVarSes
        Cls.entidad = e
    End Sub

    Sub FrmCompraVentaMoneda_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        ' The permission is checked against a new FrmOperacionMoneda, not against this form.
        permisoOM = ClsPermisos.getPermisoForm(New FrmOperacionMoneda)
        Me.Text = "Operaciones de Moneda Extranjera: " + Cls.entidad.ApeyNom
        Me.dgvOperaciones.AutoGenerateColumns = False
        Me.dgvLineas.AutoGenerateColumns = False
        Me.tbpOperacionMoneda.BackColor = Me.BackColor
        ' Applies the default filter and fills bgsOperacion before the grid is bound to it.
        ActivarLink(lklTodo)
        ' The grid is bound once the binding source holds the typed list (Mono leaves the cells blank otherwise).
        dgvOperaciones.DataSource = bgsOperacion
    End Sub

    ''' <summary>
    ''' LinkVisited marks the active filter, so Compra is checked first, then Venta, and otherwise
    ''' the all link is used; this reapplies the same filter after data changes.
    ''' </summary>
    Private Sub Refrescar(ByVal refrescarBD As Boolean)
        ' Clears the entity's cached list before ActivarLink reads the property again.
        If refrescarBD Then Cls.entidad.lst_OperacionesMoneda = Nothing
        If lklCompra.LinkVisited = True Then
            ActivarLink(lklCompra)
            Exit Sub
        End If
        If lklVenta.LinkVisited = True Then
            ActivarLink(lklVenta)
            Exit Sub
        End If
        ActivarLink(lklTodo)
    End Sub
    ''' <summary>
    ''' Resets all three links, then marks the chosen one with the darker colour and LinkVisited,
    ''' which Refrescar later reads. It rebuilds the list filtered by the session company and, when
    ''' the link has a Tag, by tipo; for example, a Tag of "COMPRA" keeps only that company's
    ''' operations whose tipo is COMPRA in any letter case.
    ''' </summary>
    Private Sub ActivarLink(ByVal lkl As LinkLabel)
        lklCompra.LinkVisited = False
        lklVenta.LinkVisited = False
        lklTodo.LinkVisited = False

        lklCompra.LinkColor = Color.SkyBlue
        lklVenta.LinkColor = Color.SkyBlue
        lklTodo.LinkColor = Color.SkyBlue

        lkl.LinkColor = Color.SteelBlue
        lkl.LinkVisited = True

        ' A missing or empty Tag means no type filter.
        If lkl.Tag Is Nothing OrElse lkl.Tag = "" Then
            bgsOperacion.DataSource = (From o As operacion_moneda In Cls.entidad.lst_OperacionesMoneda Where o.Sucursal.empresa_id = ClsVariablesSesion.Instancia.Empresa.id).ToList
        Else
            bgsOperacion.DataSource = (From o As operacion_moneda In Cls.entidad.lst_OperacionesMoneda Where o.Sucursal.empresa_id = ClsVariablesSesion.Instancia.Empresa.id AndAlso o.tipo = CStr(lkl.Tag)).ToList
        End If
        ' False tells the grid that the list contents changed but the item schema did not.
        bgsOperacion.ResetBindings(False)
    End Sub

    ''' <summary>
    ''' The current row's bound item becomes the shared operation. With no rows it becomes Nothing,
    ''' which empties the lines grid.
    ''' </summary>
    Private Sub dgvOperaciones_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvOperaciones.SelectionChanged
        If dgvOperaciones.RowCount > 0 Then
            Cls.OperacionMoneda = dgvOperaciones.CurrentRow.DataBoundItem
        Else
            Cls.OperacionMoneda = Nothing
        End If
        If Cls.OperacionMoneda IsNot Nothing Then
            bgsLineas.DataSource = Cls.OperacionMoneda.lstOperacionMonedaLinea
        Else
            bgsLineas.DataSource = Nothing
        End If
        bgsLineas.ResetBindings(False)
        dgvLineas.DataSource = bgsLineas
    End Sub
    Private Sub lkl_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lklCompra.LinkClicked, lklTodo.LinkClicked, lklVenta.LinkClicked
        ActivarLink(sender)
    End Sub
    ''' <summary>
    ''' A conciliated COMPRA is reprinted on the preprinted report in a modal window. Any other
    ''' operation uses the generic report in a modeless window.
    ''' </summary>
    Private Sub btnReimprimirComprobante_Click(sender As System.Object, e As System.EventArgs) Handles btnReimprimirComprobante.Click
        If Me.dgvOperaciones.RowCount > 0 Then
            If Cls.OperacionMoneda.conciliado And Cls.OperacionMoneda.tipo = "COMPRA" Then
                Dim f As New FrmConsultaReports
                Dim rpt As New rptPreimpresoOpMonOyD
                rpt.CargarDatos(Cls.OperacionMoneda)
                f.ReportViewer1.Report = rpt
                f.ReportViewer1.RefreshReport()
                f.ShowDialog()
            Else
                Dim f As New FrmConsultaReports
                Dim rpt As New rptOperacionMoneda(modEntities.ClsVariablesSesion.Instancia)
                rpt.CargarDatos(Cls.OperacionMoneda)
                f.ReportViewer1.Report = rpt
                f.ReportViewer1.RefreshReport()
                f.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Movements of type INGRESO and of type EGRESO each get their own receipt window, so both open
    ''' when both exist and none open when there are no movements.
    ''' </summary>
    Private Sub btnReimprimirBilletes_Click(sender As System.Object, e As System.EventArgs) Handles btnReimprimirBilletes.Click
        If Me.dgvOperaciones.RowCount > 0 Then
            If Cls.OperacionMoneda.Proceso.lstBilleteMovimiento.Exists(Function(x) x.tipo = "INGRESO") Then
                Dim f As New FrmConsultaReports
                Dim rpt As New rptReciboBilletes(modEntities.ClsVariablesSesion.Instancia)
                rpt.CargarDatos(Cls.OperacionMoneda.Proceso.lstBilleteMovimiento.FindAll(Function(x) x.tipo = "INGRESO"))
                f.ReportViewer1.Report = rpt
                f.ReportViewer1.RefreshReport()
                f.Show()
            End If
            If Cls.OperacionMoneda.Proceso.lstBilleteMovimiento.Exists(Function(x) x.tipo = "EGRESO") Then
                Dim f As New FrmConsultaReports
                Dim rpt As New rptReciboBilletes(modEntities.ClsVariablesSesion.Instancia)
                rpt.CargarDatos(Cls.OperacionMoneda.Proceso.lstBilleteMovimiento.FindAll(Function(x) x.tipo = "EGRESO"))
                f.ReportViewer1.Report = rpt
                f.ReportViewer1.RefreshReport()
                f.Show()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Refreshes the selected operation before deciding which items to enable, and cancels the menu
    ''' when no row is current. The notes reprint also needs at least one movement, and annulment is
    ''' disabled once the operation is already annulled.
    ''' </summary>
    Private Sub cmsReimprimir_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsOperacionMoneda.Opening
        If dgvOperaciones.CurrentRow IsNot Nothing Then
            Cls.OperacionMoneda.Refresh()
            Me.btnReimprimirComprobante.Enabled = permisoOM
            Me.btnReimprimirBilletes.Enabled = permisoOM AndAlso Cls.OperacionMoneda.Proceso.lstBilleteMovimiento.Count > 0
            Me.btnAnular.Enabled = Not Cls.OperacionMoneda.vAnulada
        Else
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Annulment is only allowed from the branch where the operation was made and needs the user's
    ''' authorization. The confirmation defaults to No (Button2).
    ''' </summary>
    Private Sub btnAnular_Click(sender As System.Object, e As System.EventArgs) Handles btnAnular.Click
        If Not Cls.OperacionMoneda.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id Then
            MessageBox.Show("La operación fue realizada en " & Cls.OperacionMoneda.vSucursal & ". Debe loguearse en esa sucursal y realizar allí la anulación.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "ANULAR OPERACION MONEDA EXTRANJERA", True, "", "Creado dinamicamente, agregar descripcion") Then
            If MessageBox.Show("¿Está seguro de que desea anular la operación? " & "Afectará a la caja del día de hoy.", "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                Dim ok As Boolean = False
                ' The transaction is started before the Try, so the Catch always has a transaction
                ' to roll back.
                Cls.IniciarTrn()
                Try
                    Cls.AnularOperacion()
                    Cls.gettrn.Commit()
                    ok = True
                Catch ex As Exception
                    Cls.gettrn.Rollback()
                    MessageBox.Show(My.Resources.Resources.ERROR_GUARDAR + vbNewLine + ex.Message, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try
                ' The ok flag keeps the success message and the reload outside the Try, so a
                ' failure there cannot trigger a rollback after the commit.
                If ok Then
                    MessageBox.Show(My.Resources.Resources.EXITO_GUARDAR, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Refrescar(True)
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Draws every cell of an annulled operation struck out. Other rows are set back to Regular
    ''' explicitly, so a rebind after a change does not leave a stale strikeout.
    ''' </summary>
    Private Sub dgvOperaciones_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvOperaciones.DataBindingComplete
        For Each row As DataGridViewRow In Me.dgvOperaciones.Rows
            Dim op As operacion_moneda = row.DataBoundItem
            If op.vAnulada Then
                For Each ColCell As DataGridViewCell In row.Cells
                    ColCell.Style.Font = New Font(dgvOperaciones.Font.FontFamily, dgvOperaciones.Font.Size, FontStyle.Strikeout)
                Next
            Else
                For Each ColCell As DataGridViewCell In row.Cells
                    ColCell.Style.Font = New Font(dgvOperaciones.Font.FontFamily, dgvOperaciones.Font.Size, FontStyle.Regular)
                Next
            End If
            op = Nothing
        Next
    End Sub

    ''' <summary>
    ''' F12 needs the accounting report authorization. It reports the operation's process and, when
    ''' proceso_anulado_id is above zero, also its annulment process, so an annulled operation
    ''' yields a two-item list.
    ''' </summary>
    Private Sub dgvGrillas_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvOperaciones.KeyDown
        Select Case e.KeyCode
            Case Keys.F12
                If Not usuario_autorizado.EstaAutorizado("REPORTE ASIENTO CONTABLE", 0) Then Exit Sub
                If sender Is dgvOperaciones Then
                    Dim lst As New List(Of proceso)
                    lst.Add(Cls.OperacionMoneda.Proceso)
                    If Cls.OperacionMoneda.proceso_anulado_id > 0 Then lst.Add(Cls.OperacionMoneda.ProcesoAnulado)
                    If Me.dgvOperaciones.CurrentRow Is Nothing Then Exit Sub
                    ClsReportes.reporteOperacionInterna(lst, ClsVariablesSesion.Instancia)
                End If
        End Select
    End Sub

End Class
