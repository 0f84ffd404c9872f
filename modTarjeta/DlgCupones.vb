Imports modEntities
Imports modEstilos
Imports modFunciones

''' <summary>
''' Picks card coupons in cartera: those of the open register when cash control is on, otherwise
''' those of the branch; the coupons passed in are left out. Aceptar returns in Tag the coupon
''' chosen, or a List(Of pago_tarjeta) when several are.
''' </summary>
Public Class DlgCupones
    Inherits Form

    Public WithEvents txtBuscar As New TextBox With {.Width = 260}
    Public WithEvents chkOtrasCajas As New CheckBox With {.Text = "Ver cupones de toda la sucursal", .AutoSize = True, .Margin = New Padding(10, 5, 3, 0)}
    Public WithEvents dgvCupones As New DataGridView
    Public WithEvents lblTotal As New Label With {.AutoSize = True, .Margin = New Padding(3, 10, 20, 0)}
    Public WithEvents btnAceptar As New Button With {.Text = "Aceptar", .Width = 90}
    ''' <summary>
    ''' Its DialogResult alone closes the dialog as Cancel; it has no click handler.
    ''' </summary>
    Public WithEvents btnCancelar As New Button With {.Text = "Cancelar", .Width = 90, .DialogResult = DialogResult.Cancel}

    ''' <summary>
    ''' These flags are fixed at construction and passed to the query on every search.
    ''' </summary>
    Private ReadOnly soloConciliados As Boolean
    Private ReadOnly noTransferidos As Boolean
    Private ReadOnly soloNoConciliados As Boolean
    Private ReadOnly ocultarTotales As Boolean
    ''' <summary>
    ''' Holds the ids of the coupons to leave out; Nothing entries in the given list are skipped,
    ''' and a Nothing list excludes none.
    ''' </summary>
    Private ReadOnly lstBlack As New List(Of Integer)
    ''' <summary>
    ''' Keeps the last query result before the text filter, so Filtrar can narrow it without
    ''' querying again.
    ''' </summary>
    Private lstCupones As New List(Of pago_tarjeta)

    ''' <summary>
    ''' soloConciliados / soloNoConciliados: coupons of reconciled (or unreconciled) receipts only;
    ''' noTransferidos: those no transfer has moved; otraSucursal: the user may widen the list from
    ''' the register to the whole branch.
    ''' </summary>
    Public Sub New(clsVarSes As ClsVariablesSesion, soloConciliados As Boolean, lstBlackCupones As List(Of pago_tarjeta),
                   multiSeleccion As Boolean, noTransferidos As Boolean, soloNoConciliados As Boolean,
                   otraSucursal As Boolean, ocultarTotales As Boolean)
        ' A session passed in replaces the shared instance, which Load and every search then read.
        If clsVarSes IsNot Nothing Then ClsVariablesSesion.Instancia = clsVarSes
        Me.soloConciliados = soloConciliados
        Me.noTransferidos = noTransferidos
        Me.soloNoConciliados = soloNoConciliados
        Me.ocultarTotales = ocultarTotales
        If lstBlackCupones IsNot Nothing Then lstBlack = lstBlackCupones.Where(Function(c) c IsNot Nothing).Select(Function(c) c.id).ToList

        Text = "Cupones en Cartera"
        Size = New Size(820, 520)
        StartPosition = FormStartPosition.CenterParent
        ' Enter triggers Aceptar and Escape triggers Cancelar.
        AcceptButton = btnAceptar
        CancelButton = btnCancelar
        Dim arriba As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 34, .Padding = New Padding(4)}
        arriba.Controls.AddRange({New Label With {.Text = "Buscar:", .AutoSize = True, .Margin = New Padding(3, 7, 3, 0)}, txtBuscar, chkOtrasCajas})
        Dim abajo As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 38, .FlowDirection = FlowDirection.RightToLeft, .Padding = New Padding(4)}
        abajo.Controls.AddRange({btnCancelar, btnAceptar, lblTotal})
        With dgvCupones
            .Dock = DockStyle.Fill
            .ReadOnly = True
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            ' Multi-selection is on only when the caller asks for it. With it off, at most one row
            ' is selected, so Aceptar returns a single coupon.
            .MultiSelect = multiSeleccion
            .RowHeadersVisible = False
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        End With
        Controls.AddRange({dgvCupones, arriba, abajo})
        ' The branch-wide checkbox shows only when the caller allows it. Hidden, it stays
        ' unchecked, so with cash control on the search stays on the open register.
        chkOtrasCajas.Visible = otraSucursal
        lblTotal.Visible = Not ocultarTotales
    End Sub

    ''' <summary>
    ''' Applies the style first and then runs the first search, so the grid is filled when the form
    ''' appears.
    ''' </summary>
    Private Sub DlgCupones_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        Buscar()
    End Sub

    Private Sub Buscar()
        Dim ses = ClsVariablesSesion.Instancia
        Dim cajaId = 0
        ' cajaId 0 means no register filter. It stays 0 when cash control is off or the box is
        ' checked, and cajaId = 0 is also passed to the query as its flag.
        If caja.UsaControlDeCaja() AndAlso Not chkOtrasCajas.Checked Then cajaId = ses.CajaOperacion.caja_id
        ' Excluded ids are removed after the query, so they never show and never count in the
        ' total.
        lstCupones = pago_tarjeta.FillListByParameters(ses.getConn, Date.MinValue, Date.MinValue, 0, 0, cajaId = 0, soloNoConciliados,
                                                       noTransferidos, False, False, cajaId, soloConciliados).
            FindAll(Function(c) Not lstBlack.Contains(c.id))
        Filtrar()
    End Sub

    Private Sub Filtrar()
        Dim texto = txtBuscar.Text.Trim
        ' An empty search keeps every coupon. Otherwise the words are matched against the coupon
        ' number, lot number and card name joined with spaces.
        Dim lst = lstCupones.FindAll(Function(c) texto = "" OrElse
                                         FuncUtiles.ContienePalabras(c.cupon & " " & c.Lote_.nro_lote & " " & c.Tarjeta_Cobro.Tarjeta.nombre, texto))
        ' The grid shows anonymous rows, so the filtered coupons are kept in Tag. Seleccionados
        ' maps row indexes back to them, which works because rows are bound in the same order.
        dgvCupones.Tag = lst
        dgvCupones.DataSource = lst.Select(Function(c) New With {
            .Fecha = c.fecha.ToShortDateString, .Tarjeta = c.Tarjeta_Cobro.Tarjeta.nombre, .Cupon = c.cupon,
            .Lote = c.Lote_.nro_lote, .Cuotas = c.cuotas, .Importe = c.Pago.v_total}).ToList
        ' Binding rebuilds the columns, so visibility and format are set again after every bind.
        dgvCupones.Columns("Importe").Visible = Not ocultarTotales
        dgvCupones.Columns("Importe").DefaultCellStyle.Format = "N2"
        ' Clearing leaves the choice to the user; a current row that remains is still counted by
        ' Seleccionados.
        dgvCupones.ClearSelection()
        MostrarTotal()
    End Sub

    Private Function Seleccionados() As List(Of pago_tarjeta)
        Dim lst = CType(dgvCupones.Tag, List(Of pago_tarjeta))
        If lst Is Nothing Then Return New List(Of pago_tarjeta)
        ' Returns selected rows in grid order, not click order. With nothing selected, the current
        ' row alone is taken, so Enter or a double-click still picks that coupon.
        Dim sel = dgvCupones.SelectedRows.Cast(Of DataGridViewRow).OrderBy(Function(r) r.Index).Select(Function(r) lst(r.Index)).ToList
        If sel.Count = 0 AndAlso dgvCupones.CurrentRow IsNot Nothing Then sel.Add(lst(dgvCupones.CurrentRow.Index))
        Return sel
    End Function

    Private Sub MostrarTotal()
        Dim lst = Seleccionados()
        ' Called on every selection change and after each filter. An empty selection shows 0 and
        ' 0.00.
        lblTotal.Text = "Seleccionados: " & lst.Count & "   Total: " & lst.Sum(Function(c) c.Pago.v_total).ToString("N2")
    End Sub

    Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
        Filtrar()
    End Sub

    Private Sub chkOtrasCajas_CheckedChanged(sender As Object, e As EventArgs) Handles chkOtrasCajas.CheckedChanged
        Buscar()
    End Sub

    Private Sub dgvCupones_SelectionChanged(sender As Object, e As EventArgs) Handles dgvCupones.SelectionChanged
        MostrarTotal()
    End Sub

    Private Sub dgvCupones_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvCupones.CellDoubleClick
        ' A header double-click has row index -1 and is ignored.
        If e.RowIndex >= 0 Then btnAceptar.PerformClick()
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        Dim lst = Seleccionados()
        If lst.Count = 0 Then
            MessageBox.Show("Seleccione al menos un cupón.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ' One coupon is returned as itself and several as the list, so callers must check the type
        ' of Tag.
        Tag = If(lst.Count = 1, CObj(lst(0)), lst)
        ' Setting DialogResult on a modal form closes it with OK.
        DialogResult = DialogResult.OK
    End Sub
End Class
