' Lists loans in a date range in one of two modes, "OTORGADO" or "SOLICITADO". Whichever of the
' two link labels has LinkVisited set acts as the current mode. Switching mode changes fonts and
' toolbars, then reruns the search. The search binds Cls.lstPrestamos to the grid, which triggers
' row painting and syncs Cls.Prestamo and the lines grid with the current row. The context menu
' and the receive action use that selected Cls.Prestamo.
Imports modEntities
Imports modFunciones
Imports modEstilos
Imports System.ComponentModel

Public Class FrmAdministrarPrestamos
    Private Cls As New ClsPrestamos

    Private fuenteSel = New Font("Verdana", 11, FontStyle.Bold)
    Private fuenteNoSel = New Font("Verdana", 9, FontStyle.Regular)
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Replaces the shared ClsVariablesSesion.Instancia before Load reads it for the style and the
    ''' icon.
    ''' </summary>
    Public Sub New(ClsVarSes As ClsVariablesSesion)
        InitializeComponent()

        ClsVariablesSesion.Instancia = ClsVarSes
    End Sub
    Private Sub FrmAdministrarPrestamos_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load


        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        Me.Icon = FuncUtiles.Bytes2Icon(ClsVariablesSesion.Instancia.Sucursal.pic_icon)


        dgvLineas.AutoGenerateColumns = False
        dgvPrestamos.AutoGenerateColumns = False

        ' The default range runs from three months before ClsMain.FechaHoy up to that day.
        dtpDesde.Value = ClsMain.FechaHoy.AddMonths(-3)
        dtpHasta.Value = ClsMain.FechaHoy

        ' Simulating a click on lklOtorgados opens the form in granted mode and runs the first
        ' search.
        lkl_LinkClicked(lklOtorgados, Nothing)


    End Sub
    Private Sub btnBuscar_Click(sender As System.Object, e As System.EventArgs) Handles btnBuscar.Click

        ' The mode string comes from LinkVisited: lklOtorgados visited gives "OTORGADO", otherwise
        ' "SOLICITADO".
        Cls.CargarPrestamos(dtpDesde.Value, dtpHasta.Value, IIf(lklOtorgados.LinkVisited, "OTORGADO", "SOLICITADO"))

        dgvPrestamos.DataSource = Cls.lstPrestamos

        ' Called explicitly so Cls.Prestamo and dgvLineas match the current row after rebinding,
        ' or are cleared when no row exists.
        dgvPrestamos_SelectionChanged(Nothing, Nothing)

    End Sub
    Private Sub PintarGrilla()
        For Each r As DataGridViewRow In dgvPrestamos.Rows

            ' Only in solicited mode does a loan with proceso_recibido_id above 0 turn green as
            ' "Recibido". In granted mode every row is grey and shown as "Pendiente".
            If lklSolicitados.LinkVisited AndAlso CType(r.DataBoundItem, prestamo).proceso_recibido_id > 0 Then
                'Recibido 
                r.DefaultCellStyle.BackColor = Color.Green
                r.DefaultCellStyle.SelectionBackColor = Color.Green
                r.Cells(0).ToolTipText = "Recibido"
            Else
                r.DefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(64, 64, 64))
                r.DefaultCellStyle.SelectionBackColor = ColorTranslator.FromOle(RGB(84, 84, 84))
                r.Cells(0).ToolTipText = "Pendiente"
            End If
            r.DefaultCellStyle.ForeColor = Color.White
        Next

    End Sub
    Private Sub lkl_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lklSolicitados.LinkClicked, lklOtorgados.LinkClicked
        ' Exactly one label is marked visited, and that flag is what search, painting and the
        ' context menu read as the mode.
        If sender Is lklOtorgados Then
            lklOtorgados.LinkVisited = True
            lklSolicitados.LinkVisited = False

            lklOtorgados.Font = fuenteSel
            lklSolicitados.Font = fuenteNoSel
            tsSolicitar.Visible = False
            tsOtorgar.Visible = True
        Else
            lklOtorgados.LinkVisited = False
            lklSolicitados.LinkVisited = True

            lklOtorgados.Font = fuenteNoSel
            lklSolicitados.Font = fuenteSel

            tsSolicitar.Visible = True
            tsOtorgar.Visible = False
        End If

        btnBuscar_Click(Nothing, Nothing)

    End Sub

    Private Sub dgvPrestamos_SelectionChanged(sender As System.Object, e As System.EventArgs) Handles dgvPrestamos.SelectionChanged
        If dgvPrestamos.CurrentRow IsNot Nothing Then
            ' The current row's bound item becomes Cls.Prestamo, and its lst_PrestamoLinea fills
            ' the detail grid.
            Cls.Prestamo = dgvPrestamos.CurrentRow.DataBoundItem
            dgvLineas.DataSource = Cls.Prestamo.lst_PrestamoLinea
        Else
            Cls.Prestamo = Nothing
            dgvLineas.DataSource = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The menu opens only for a selected row in solicited mode. Receiving is enabled only while
    ''' proceso_recibido_id is 0, so a received loan cannot be received twice.
    ''' </summary>
    Private Sub cmsPrestamos_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles cmsPrestamos.Opening
        If dgvPrestamos.CurrentRow IsNot Nothing Then
            If lklOtorgados.LinkVisited Then
                e.Cancel = True
            Else
                btnRecibirPrestamo.Enabled = Cls.Prestamo.proceso_recibido_id = 0
            End If
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub btnRecibirPrestamo_Click(sender As System.Object, e As System.EventArgs) Handles btnRecibirPrestamo.Click
        ' If the user's cash box check fails, the form closes without receiving.
        If Not ClsVariablesSesion.Instancia.Usuario.CajaValida(True) Then
            Me.Close()
            Exit Sub
        End If
        If MessageBox.Show("¿Desea confirmar la recepción del préstamo nro " & Cls.Prestamo.nro_prestamo & "?", "Confirmación", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Dim blnRet As Boolean = False
            ' The transaction is committed only if RecibirPrestamo completes. Any exception rolls
            ' it back and shows the message, and the list is refreshed only on success.
            Cls.IniciarTrn()
            Try
                Cls.RecibirPrestamo()

                Cls.gettrn.Commit()

                blnRet = True

            Catch ex As Exception
                Cls.gettrn.Rollback()
                MessageBox.Show("Ha ocurrido un error al recibir el préstamo." & vbNewLine & ex.Message)
            End Try

            If blnRet Then
                MessageBox.Show("Se ha recibido el préstamo.")
                btnBuscar_Click(Nothing, Nothing)
            End If
        End If
    End Sub

    Private Sub btnSolicitarPrestamo_Click(sender As Object, e As EventArgs) Handles btnSolicitarPrestamo.Click, btnSolicitarPrestamoPrueba.Click
        ' The second argument is True for btnSolicitarPrestamo and False for the "Prueba" button.
        ' An OK result reruns the search.
        Using frm As New FrmPrestamo("SOLICITADO", sender Is btnSolicitarPrestamo)
        If frm.ShowDialog = DialogResult.OK Then
            btnBuscar_Click(Nothing, Nothing)
        End If
        End Using
    End Sub

    Private Sub btnOtorgarPrestamo_Click(sender As Object, e As EventArgs) Handles btnOtorgarPrestamo.Click, btnOtorgarPrestamoPrueba.Click
        ' Same pattern as the solicit handler, but for granted loans.
        Using frm As New FrmPrestamo("OTORGADO", sender Is btnOtorgarPrestamo)
        If frm.ShowDialog = DialogResult.OK Then
            btnBuscar_Click(Nothing, Nothing)
        End If
        End Using
    End Sub

    ''' <summary>
    ''' Painting waits until binding completes, so every rebind from the search repaints all rows.
    ''' </summary>
    Private Sub dgvPrestamos_DataBindingComplete(sender As System.Object, e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvPrestamos.DataBindingComplete
        PintarGrilla()
    End Sub

End Class
