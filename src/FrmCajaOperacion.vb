' Shows cash register shift operations filtered by date range, user, register and open or closed
' state, and lists the payment lines of the selected shift. The Cls instance carries the state.
' Searching fills Cls.lstCajaOperacion, selection handlers store the current shift and payment
' line in Cls.CajaOperacion and Cls.CajaFormaPago, and the display, close-shift and reprint
' actions read them back. Closing a shift requires confirmation and a permission check, then
' repeats the search to refresh the grids.
Imports System.ComponentModel
Imports modEntities
Imports modEstilos
Imports modFunciones
Imports modFunciones.FuncUtiles

Public Class FrmCajaOperacion
    Dim Cls As New ClsCaja
    ''' <summary>
    ''' When True, the user and register combos are limited to the logged-in session user and the
    ''' registers linked to that user.
    ''' </summary>
    Dim soloUsuarioActual As Boolean = False
    ''' <summary>
    ''' Default grid colors, captured after styles are applied, used to restore pending-cell colors
    ''' on rows that are not pending.
    ''' </summary>
    Dim colBack As Color
    Dim colSelBack As Color


    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        soloUsuarioActual = False
    End Sub
    Public Sub New(ByVal usuarioLogueado As Boolean)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        soloUsuarioActual = usuarioLogueado
    End Sub


    Private Sub FrmCajaOperacion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A temporary LinkLabel is added so it picks up the themed link colors, which are then
        ' copied to the detail link column.
        Dim lnkTemp As New LinkLabel
        Me.Controls.Add(lnkTemp)

        AdecuarEstilos()
        ' Read after AdecuarEstilos so the saved colors match the styled grid and not the designer
        ' defaults.
        colBack = dgvCajaOperacion.DefaultCellStyle.BackColor
        colSelBack = dgvCajaOperacion.DefaultCellStyle.SelectionBackColor
        ClsEstilo.AplicarPropiedad(lblPendiente, "BackColor", "SEMAFORO_AZUL")

        colCFPDetalle.LinkColor = lnkTemp.LinkColor
        colCFPDetalle.ActiveLinkColor = lnkTemp.LinkColor
        colCFPDetalle.VisitedLinkColor = lnkTemp.VisitedLinkColor

        CargarControles()
        dtpDesde.Select()
    End Sub


    Private Sub AdecuarEstilos()
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        btnBuscar.Image = My.Resources.Resources.buscar

        btnCerrarTurno.Image = My.Resources.Resources.lock
    End Sub
    Private Sub CargarControles()
        ' The upper bound is two hours past ClsMain.FechaHora, so records stamped slightly ahead
        ' of the current time still fall inside the range.
        dtpDesde.Value = Cls.get_FirstDay
        dtpHasta.Value = ClsMain.FechaHora.AddHours(2)


        'usuario
        With cbxUsuario
            .ValueMember = "id"
            .DisplayMember = "ApeyNom"

            Dim lstUs As New List(Of usuario)
            If soloUsuarioActual Then
                lstUs.Add(ClsVariablesSesion.Instancia.Usuario)
            Else
                lstUs.Add(New usuario With {.apellido = "(Todos)"})
                lstUs.AddRange(ClsEnumerados.Instancia.lst_UsuariosSucursalActivos.OrderBy(Function(u) u.ApeyNom))
            End If

            .DataSource = lstUs

            .AutoCompleteMode = AutoCompleteMode.Suggest
            ' Contains mode lets typed text match anywhere in the display name, not only at its
            ' start.
            .DropDownListElement.AutoCompleteSuggest = New CustomAutoCompleteSuggestHelper(cbxUsuario.DropDownListElement)
            .DropDownListElement.AutoCompleteSuggest.SuggestMode = Telerik.WinControls.UI.SuggestMode.Contains
        End With

        'caja
        With cbxCaja
            .ValueMember = "id"
            .DisplayMember = "nombre"

            'añadir primero un vacío 
            Dim lstCaja As New List(Of caja)
            ' The "(Todas)" placeholder is added in both modes, so a restricted user can still
            ' search across all of their registers.
            lstCaja.Add(New caja With {.nombre = "(Todas)"})

            If soloUsuarioActual Then
                ' Keeps only registers the session user is linked to that are not decommissioned
                ' and belong to the current branch.
                lstCaja.AddRange(From x In ClsVariablesSesion.Instancia.Usuario.lstUsuarioCaja.FindAll(Function(x) Not x.Caja.vDadaDeBaja And x.Caja.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id) Select x.Caja)

            Else
                lstCaja.AddRange(ClsEnumerados.Instancia.lstCaja.FindAll(Function(x) Not x.vDadaDeBaja And x.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id))
            End If
            .DataSource = lstCaja

            .AutoCompleteMode = AutoCompleteMode.Suggest
            .DropDownListElement.AutoCompleteSuggest = New CustomAutoCompleteSuggestHelper(cbxCaja.DropDownListElement)
            .DropDownListElement.AutoCompleteSuggest.SuggestMode = Telerik.WinControls.UI.SuggestMode.Contains
        End With


        'estado
        With cbxEstado
            .ValueMember = "id"
            .DisplayMember = "valor"

            Dim lst As New List(Of datoBooleano)
            ' Nothing means no state filter, True means closed shifts and False means open ones.
            ' This value reaches CargarCajasOperaciones through SelectedValue.
            lst.Add(New datoBooleano(Nothing, "Todos"))
            lst.Add(New datoBooleano(True, "Turnos Cerrados"))
            lst.Add(New datoBooleano(False, "Turnos Abiertos"))

            .DataSource = lst
        End With


    End Sub

    Private Sub MostrarControles()
        dgvCajaOperacion.DataSource = Cls.lstCajaOperacion.OrderByDescending(Function(x) x.apertura).ToList
    End Sub

    Private Sub MostrarDetalle()
        ' Lines are ordered by time, then by type, then by the currency order of their payment
        ' method.
        dgvDetalle.DataSource = Cls.CajaOperacion.lstCajaFormaPago.OrderBy(Function(cfp) cfp.fechahora).ThenBy(Function(cfp) cfp.tipo).ThenBy(Function(cfp) cfp.FormaPago.Moneda.orden).ToList
    End Sub


    Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
        ' Results load into Cls.lstCajaOperacion, then MostrarControles rebinds the grid, newest
        ' opening first. The current row change that follows drives the detail refresh.
        Cls.CargarCajasOperaciones(dtpDesde.Value, dtpHasta.Value, CInt(cbxUsuario.SelectedValue), CInt(cbxCaja.SelectedValue), cbxEstado.SelectedValue)
        MostrarControles()

    End Sub

    Private Sub dgvCajaOperacion_SelectionChanged(sender As Object, e As EventArgs) Handles dgvCajaOperacion.SelectionChanged
        ' Keeps Cls.CajaOperacion in step with the current row, which MostrarDetalle and the
        ' close-shift actions read.
        If Not dgvCajaOperacion.CurrentRow Is Nothing Then
            Cls.CajaOperacion = dgvCajaOperacion.CurrentRow.DataBoundItem
        Else
            Cls.CajaOperacion = Nothing
        End If
        MostrarDetalle()
    End Sub

    Private Sub dgvDetalle_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvDetalle.DataBindingComplete
        ' i tracks the current vIdGrupoAdic. When it changes, the previous row gets a 3-pixel
        ' divider. For groups 1,1,2 the divider falls under the second row. The first row never
        ' gets one, because anterior is still Nothing.
        Dim i As Integer = 0
        Dim anterior As DataGridViewRow

        Dim cfp As caja_forma_pago
        For Each row As DataGridViewRow In dgvDetalle.Rows

            cfp = row.DataBoundItem
            If cfp.vIdGrupoAdic <> i Then
                i = cfp.vIdGrupoAdic
                If Not anterior Is Nothing Then anterior.DividerHeight = 3
            End If

            ' The link text is cleared first, so only lines that have denominations show
            ' "Detalle".
            row.Cells(colCFPDetalle.Index).Value = ""
            If cfp.vLstDenominaciones.lstDenominacion.Count > 0 Then
                row.Cells(colCFPDetalle.Index).Value = "Detalle"
            End If

            ' Both the normal and the selection colors are set, so a pending line stays marked
            ' while selected. Non-pending lines are reset to the saved defaults.
            If cfp.vPendiente Then
                row.Cells(colPendiente.Index).Style.BackColor = lblPendiente.BackColor
                row.Cells(colPendiente.Index).Style.SelectionBackColor = lblPendiente.BackColor
            Else
                row.Cells(colPendiente.Index).Style.BackColor = colBack
                row.Cells(colPendiente.Index).Style.SelectionBackColor = colSelBack
            End If

            anterior = row
        Next

    End Sub

    Private Sub dgvDetalle_SelectionChanged(sender As Object, e As EventArgs) Handles dgvDetalle.SelectionChanged
        If Not dgvDetalle.CurrentRow Is Nothing Then
            Cls.CajaFormaPago = dgvDetalle.CurrentRow.DataBoundItem
        Else
            Cls.CajaFormaPago = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The context menu does not open without a current row. Close Turn is disabled for shifts that
    ''' are already closed.
    ''' </summary>
    Private Sub cbxCajaOperacion_Opening(sender As Object, e As CancelEventArgs) Handles cbxCajaOperacion.Opening
        If dgvCajaOperacion.CurrentRow Is Nothing Then
            e.Cancel = True
        Else
            btnCerrarTurno.Enabled = Not Cls.CajaOperacion.vCerrada
        End If
    End Sub

    Private Sub btnCerrarTurno_Click(sender As Object, e As EventArgs) Handles btnCerrarTurno.Click
        Dim co = Cls.CajaOperacion

        ' Button2 makes No the default answer, so pressing Enter does not close the shift.
        If MessageBox.Show(String.Format("¿Está seguro de que desea cerrar el turno de {0} iniciado el {1} de la Caja {2}?{3}Requiere autorización.", co.vUsuario, co.apertura.ToString("g"), co.vCaja, vbNewLine), "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = vbYes Then
            ' Requires the "CERRAR TURNO OTRO USUARIO" permission. After a successful close, the
            ' search is run again to reload both grids.
            If modPermisos.ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "CERRAR TURNO OTRO USUARIO", True, "", "Creado dinamicamente, agregar descripcion") Then
                Dim msg As String = ""
                If Cls.CerrarCajaOperacion(Cls.CajaOperacion, msg, True, False) Then
                    btnBuscar_Click(Nothing, Nothing)
                Else
                    'mensaje ya es desplegado dentro de la función	
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Row count shown in the footer below the shift grid.
    ''' </summary>
    Private Sub dgvCajaOperacion_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvCajaOperacion.DataBindingComplete
        'mostrar cantidad 
        lblPieOperaciones.Text = String.Format("# {0}", dgvCajaOperacion.Rows.Count)

    End Sub


    ''' <summary>
    ''' A second handler for the same event, so every rebind of the detail grid both restyles the
    ''' rows and updates its count.
    ''' </summary>
    Private Sub dgvDetalledgvDetalle_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvDetalle.DataBindingComplete
        'mostrar cantidad 
        lblPieDetalle.Text = String.Format("# {0}", dgvDetalle.Rows.Count)
    End Sub

    Private Sub dgvDetalle_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDetalle.CellContentClick
        ' Header clicks (row -1) are ignored, and only the detail link column opens the
        ' denominations.
        If e.RowIndex <> -1 Then
            If e.ColumnIndex = colCFPDetalle.Index Then
                CargarDenominaciones()
            End If
        End If
    End Sub

    Private Sub CargarDenominaciones()
        ' Relies on the clicked cell having become the current row.
        Dim cfp As caja_forma_pago = dgvDetalle.CurrentRow.DataBoundItem

        ' Only lines with a positive forma_pago_id open the dialog, with the amount rounded to two
        ' decimals. The dialog result is not used.
        If cfp.forma_pago_id > 0 Then
            Dim fr As New FrmCajaFormaPago(cfp, Math.Round(cfp.importe, 2), True)

            If fr.ShowDialog = Windows.Forms.DialogResult.OK Then
            End If
        End If

    End Sub

    Private Sub btnReimprimir_Click(sender As Object, e As EventArgs) Handles btnReimprimir.Click
        ' Reprints using the payment line that dgvDetalle_SelectionChanged stored last.
        Cls.ReporteCaja(Cls.CajaFormaPago)
    End Sub
End Class
