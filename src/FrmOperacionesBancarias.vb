' Shows the bank operations in a date range and lets the user filter them by type, view the
' cheques of the selected operation, print it or its banknote receipt, delete it, or open its
' accounting report. Data flows from btnBuscar_Click, which loads the operations into
' Cls.lstBancoOperacion, to FiltrarOperaciones, which binds the types switched on to the grid.
' From there, dgvBancoOp_SelectionChanged copies the current row into Cls.BancoOperacion. Every
' action handler works on that shared current operation, so the selection handler must run after
' each rebind.
Imports modEntities
Imports modEntidad
Imports modEstilos
Imports modFunciones
Imports modPermisos
Imports modReportes

Public Class FrmOperacionesBancarias

    ''' <summary>
    ''' Shared by all handlers: it holds the loaded operation list, the currently selected operation
    ''' and the transaction used for deletion.
    ''' </summary>
    Private Cls As New ClsBancoOperacion

    Private Sub FrmOperacionesBancarias_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)

        ' Only the start date is set, to one month before today; the end date keeps its designer
        ' value.
        Me.dtpDesde.Value = ClsMain.FechaHoy.AddMonths(-1)

        ' Each type link is toggled once through the same handler, so each ends with its
        ' LinkVisited flag flipped and the grid refiltered before the search below loads data.
        lkl_LinkClicked(lklDepositos, Nothing)
        lkl_LinkClicked(lklExtracciones, Nothing)
        lkl_LinkClicked(lklTransferencias, Nothing)
        lkl_LinkClicked(lklCobros, Nothing)
        lkl_LinkClicked(lklTransfARendir, Nothing)

        btnBuscar_Click(Nothing, Nothing)
    End Sub

    Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
        Cls.CargarOperacionesBancarias(Me.dtpDesde.Value, Me.dtpHasta.Value)
        FiltrarOperaciones()
        dgvBancoOp_SelectionChanged(Nothing, Nothing)
    End Sub

    Private Sub lkl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lklCobros.LinkClicked, lklTransferencias.LinkClicked, lklExtracciones.LinkClicked, lklDepositos.LinkClicked, lklTransfARendir.LinkClicked
        Dim lkl As LinkLabel = CType(sender, LinkLabel)
        ' LinkVisited serves as the on/off switch for that operation type. The font change (bold
        ' 11 pt when on, regular 9 pt when off) is the only visual cue.
        lkl.LinkVisited = Not lkl.LinkVisited

        If lkl.LinkVisited Then
            lkl.Font = New Font(lkl.Font.FontFamily, 11, FontStyle.Bold)
        Else
            lkl.Font = New Font(lkl.Font.FontFamily, 9, FontStyle.Regular)
        End If

        FiltrarOperaciones()

        lkl = Nothing
    End Sub

    Private Sub FiltrarOperaciones()

        Dim tiposVisibles As New List(Of String)

        ' Each link's Tag holds the vTipo value it stands for. Types whose link is off are
        ' excluded, so with every link off the grid is empty.
        If lklDepositos.LinkVisited Then tiposVisibles.Add(lklDepositos.Tag)
        If lklExtracciones.LinkVisited Then tiposVisibles.Add(lklExtracciones.Tag)
        If lklTransferencias.LinkVisited Then tiposVisibles.Add(lklTransferencias.Tag)
        If lklCobros.LinkVisited Then tiposVisibles.Add(lklCobros.Tag)
        If lklTransfARendir.LinkVisited Then tiposVisibles.Add(lklTransfARendir.Tag)

        Dim lst = From x As banco_operacion In Cls.lstBancoOperacion Where tiposVisibles.Contains(x.vTipo)
        ' Rows are shown in ascending fechahora order.
        Dim lstDs = From x As banco_operacion In lst Order By x.fechahora

        Me.dgvBancoOp.DataSource = New SortList(Of banco_operacion)(lstDs.ToList)
        ' Rebinding can change the current row, so the selection handler is re-run to keep
        ' Cls.BancoOperacion matching the grid.
        dgvBancoOp_SelectionChanged(Nothing, Nothing)
    End Sub

    Private Sub dgvBancoOp_SelectionChanged(sender As Object, e As EventArgs) Handles dgvBancoOp.SelectionChanged
        ' The bound item of the current row becomes the operation that printing, deletion and the
        ' reports act on.
        If Me.dgvBancoOp.CurrentRow IsNot Nothing Then Cls.BancoOperacion = CType(Me.dgvBancoOp.CurrentRow.DataBoundItem, banco_operacion) Else Cls.BancoOperacion = Nothing

        Me.dgvCheques.DataSource = Cls.BancoOperacion.lst_BancoOperacionCheque

    End Sub

    Private Sub cmsBancoOp_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsBancoOp.Opening
        If Me.dgvBancoOp.CurrentRow Is Nothing Then
            e.Cancel = True
        Else
            ' The banknote receipt item is shown only when the selected operation has at least one
            ' banknote.
            Me.btnBilletes.Visible = (Cls.BancoOperacion.v_lst_Billete.Count > 0)
        End If
    End Sub

    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        Dim rep As New FrmConsultaReports
        Dim report As New modReportes.rptBancoOperacion(ClsVariablesSesion.Instancia)

        report.CargarDatos(Cls.BancoOperacion)

        rep.ReportViewer1.Report = report
        rep.ReportViewer1.RefreshReport()
        rep.Show()
    End Sub

    Private Sub btnBilletes_Click(sender As Object, e As EventArgs) Handles btnBilletes.Click
        Dim rep As New FrmConsultaReports
        Dim report As New modReportes.rptReciboBilletes

        report.CargarDatos(Cls.BancoOperacion.Proceso.lstBilleteMovimiento)

        rep.ReportViewer1.Report = report
        rep.ReportViewer1.RefreshReport()
        rep.Show()
    End Sub

    Private Sub btnEliminar_Click(sender As Object, e As EventArgs) Handles btnEliminar.Click
        Dim result As DialogResult = MessageBox.Show("¿Está seguro de que desea eliminar la operación bancaria? Esta acción no puede deshacerse.", "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)

        If result = DialogResult.Yes Then

            Dim frm As New FrmAutorizar(ClsVariablesSesion.Instancia, "ELIMINAR OPERACION BANCARIA", "")

            ' If the user already holds the permission, OrElse short-circuits and the
            ' authorization dialog is never shown. Otherwise the deletion proceeds only if the
            ' dialog returns OK.
            If usuario_autorizado.EstaAutorizado("ELIMINAR OPERACION BANCARIA", 0) OrElse frm.ShowDialog() = DialogResult.OK Then

                Dim ok As Boolean = False
                ' The delete runs inside its own transaction: it is committed on success and
                ' rolled back on any exception. The ok flag keeps the success message and the
                ' reload outside the Try, so an error there can't trigger a rollback after a
                ' commit.
                Cls.IniciarTrn()

                Try
                    Cls.EliminarOperacionBancaria()
                    Cls.gettrn.Commit()
                    ok = True
                Catch ex As Exception
                    Cls.gettrn.Rollback()
                    MessageBox.Show(My.Resources.Resources.ERROR_GUARDAR & vbNewLine & ex.Message, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try

                If ok Then
                    MessageBox.Show(My.Resources.Resources.EXITO_GUARDAR, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' The search is repeated with the current dates so the deleted operation
                    ' disappears from the grid.
                    btnBuscar_Click(Nothing, Nothing)
                End If

            End If

        End If
    End Sub

    Private Sub dgvGrillas_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvBancoOp.KeyDown
        Select Case e.KeyCode
            Case Keys.F12
                ' F12 opens the accounting report for the selected operation's Proceso, but only
                ' for users with that permission and only when a row is current.
                If usuario_autorizado.EstaAutorizado("REPORTE ASIENTO CONTABLE", 0) Then
                    If sender Is Me.dgvBancoOp Then
                        If Me.dgvBancoOp.CurrentRow IsNot Nothing Then ClsReportes.reporteOperacionInterna(Cls.BancoOperacion.Proceso, ClsVariablesSesion.Instancia)
                    End If
                End If
        End Select
    End Sub
End Class
