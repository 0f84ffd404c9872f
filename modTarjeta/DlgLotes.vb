Imports modEntities
Imports modEstilos

''' <summary>
''' The posnet lots of the branch: by posnet and state ("A" open, "C" closed, any other all), with
''' their coupons; an open lot can be closed here.
''' </summary>
Public Class DlgLotes
    Inherits Form

    Public WithEvents cbxPosnet As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 220}
    Public WithEvents cbxEstado As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 110}
    Public WithEvents dgvLotes As New DataGridView
    Public WithEvents dgvCupones As New DataGridView
    Public WithEvents btnCerrarLote As New Button With {.Text = "Cerrar Lote", .Width = 100}
    Public WithEvents btnCerrar As New Button With {.Text = "Cerrar", .Width = 90, .DialogResult = DialogResult.Cancel}

    Private ReadOnly permitirCerrar As Boolean
    Private ReadOnly ocultarTotales As Boolean
    ''' <summary>
    ''' Holds the lots of the last search in display order; dgvLotes row indexes map straight into
    ''' it.
    ''' </summary>
    Private lstLotes As New List(Of lote)

    ''' <summary>estado: "A", "C" or "T"; posnet: a posnet, its id, or Nothing for all.</summary>
    Public Sub New(estado As String, posnet As Object, permitirCerrar As Boolean, ocultarTotales As Boolean)
        Me.permitirCerrar = permitirCerrar
        Me.ocultarTotales = ocultarTotales
        Text = "Lotes de Posnet"
        Size = New Size(820, 560)
        StartPosition = FormStartPosition.CenterParent
        ' Escape closes the dialog through Cerrar.
        CancelButton = btnCerrar

        Dim arriba As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 34, .Padding = New Padding(4)}
        arriba.Controls.AddRange({New Label With {.Text = "Posnet:", .AutoSize = True, .Margin = New Padding(3, 7, 3, 0)}, cbxPosnet,
                                  New Label With {.Text = "Estado:", .AutoSize = True, .Margin = New Padding(10, 7, 3, 0)}, cbxEstado})
        Dim abajo As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 38, .FlowDirection = FlowDirection.RightToLeft, .Padding = New Padding(4)}
        abajo.Controls.AddRange({btnCerrar, btnCerrarLote})
        ' Gives both grids the same read-only, single-row setup.
        For Each dgv In {dgvLotes, dgvCupones}
            dgv.ReadOnly = True
            dgv.AllowUserToAddRows = False
            dgv.AllowUserToDeleteRows = False
            dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgv.MultiSelect = False
            dgv.RowHeadersVisible = False
            dgv.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Next
        dgvLotes.Dock = DockStyle.Fill
        dgvCupones.Dock = DockStyle.Bottom
        dgvCupones.Height = 200
        ' Order matters for docking: the fill grid is added first, so the edge-docked panels and
        ' coupon grid take their edges before it fills the rest.
        Controls.AddRange({dgvLotes, dgvCupones, arriba, abajo})
        btnCerrarLote.Visible = permitirCerrar

        cbxEstado.DisplayMember = "Value"
        cbxEstado.ValueMember = "Key"
        ' Keys are the state codes the search compares; values are what the user sees.
        cbxEstado.DataSource = New List(Of KeyValuePair(Of String, String)) From {
            New KeyValuePair(Of String, String)("A", "Abiertos"), New KeyValuePair(Of String, String)("C", "Cerrados"),
            New KeyValuePair(Of String, String)("T", "Todos")}
        ' Any state other than "A" or "C", including Nothing, selects all.
        cbxEstado.SelectedValue = If(estado = "A" OrElse estado = "C", estado, "T")

        ' The first entry is an unsaved posnet labelled as all. Buscar reads a selected id of 0 as
        ' no posnet filter.
        Dim lstPosnet As New List(Of posnet) From {New posnet With {.descripcion = "(Todos)"}}
        lstPosnet.AddRange(ClsEnumerados.Instancia.lst_PosnetSucursal)
        cbxPosnet.DisplayMember = "v_Nro_Descripcion"
        cbxPosnet.ValueMember = "id"
        cbxPosnet.DataSource = lstPosnet
        ' The starting posnet may come as a posnet object or as a numeric value.
        If TypeOf posnet Is posnet Then
            cbxPosnet.SelectedValue = DirectCast(posnet, posnet).id
        ElseIf posnet IsNot Nothing AndAlso IsNumeric(posnet) Then
            cbxPosnet.SelectedValue = CInt(posnet)
        End If
    End Sub

    Private Sub DlgLotes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        Buscar()
    End Sub

    ''' <summary>
    ''' Only user-committed changes trigger a search, so the values set in the constructor do not
    ''' query before Load.
    ''' </summary>
    Private Sub Filtro_Changed(sender As Object, e As EventArgs) Handles cbxPosnet.SelectionChangeCommitted, cbxEstado.SelectionChangeCommitted
        Buscar()
    End Sub

    Private Sub Buscar()
        ' Keeps only the lots of this branch's posnets, even when all posnets are chosen.
        Dim posnets = ClsEnumerados.Instancia.lst_PosnetSucursal.Select(Function(p) p.id).ToList
        ' A missing selection counts as 0, meaning all posnets, and a missing state counts as all.
        Dim posnet_id = CInt(If(cbxPosnet.SelectedValue, 0))
        Dim estado = CStr(If(cbxEstado.SelectedValue, "T"))
        ' A lot is open when its closing date is not after 1/1/1900. State "A" needs that to hold
        ' and "C" needs it not to, so a lot closed yesterday passes "C" and fails "A". Results are
        ' ordered by posnet, then lot number.
        lstLotes = lote.FillList(ClsVariablesSesion.Instancia.getConn).FindAll(
            Function(l) posnets.Contains(l.posnet_id) AndAlso (posnet_id = 0 OrElse l.posnet_id = posnet_id) AndAlso
                        (estado = "T" OrElse (estado = "A") = (l.fecha_cierre <= #1/1/1900#))).
            OrderBy(Function(l) l.posnet_id).ThenBy(Function(l) l.nro_lote).ToList
        ' An open lot shows ABIERTO, and usuario_id 0 shows no user. The coupon count and total
        ' come from the lot's payments.
        dgvLotes.DataSource = lstLotes.Select(Function(l) New With {
            .Posnet = l.Posnet.v_Nro_Descripcion, .Lote = l.nro_lote,
            .Cierre = If(l.fecha_cierre <= #1/1/1900#, "ABIERTO", l.fecha_cierre.ToString("g")),
            .Usuario = If(l.usuario_id = 0, "", l.Usuario.ApeyNom), .Cupones = l.lst_pago.Count,
            .Total = l.lst_pago.Sum(Function(p) p.v_total)}).ToList
        dgvLotes.Columns("Total").Visible = Not ocultarTotales
        dgvLotes.Columns("Total").DefaultCellStyle.Format = "N2"
        ' Refreshes the coupon grid and the close button for the lot that is now current.
        MostrarCupones()
    End Sub

    Private Function LoteActual() As lote
        ' Returns Nothing when there is no current row or its index falls outside the last search.
        If dgvLotes.CurrentRow Is Nothing OrElse dgvLotes.CurrentRow.Index >= lstLotes.Count Then Return Nothing
        Return lstLotes(dgvLotes.CurrentRow.Index)
    End Function

    Private Sub MostrarCupones()
        Dim l = LoteActual()
        ' With no lot, an empty list is still bound, so the Importe column exists for the lines
        ' below.
        Dim lstPagos = If(l Is Nothing, New List(Of pago), l.lst_pago)
        dgvCupones.DataSource = lstPagos.Select(Function(p) New With {
            .Fecha = p.PagoTarjeta.fecha.ToShortDateString, .Cupon = p.PagoTarjeta.cupon,
            .Tarjeta = p.PagoTarjeta.Tarjeta_Cobro.Tarjeta.nombre, .Cuotas = p.PagoTarjeta.cuotas,
            .Importe = p.v_total}).ToList
        dgvCupones.Columns("Importe").Visible = Not ocultarTotales
        dgvCupones.Columns("Importe").DefaultCellStyle.Format = "N2"
        ' Closing is offered only for an open lot.
        btnCerrarLote.Enabled = l IsNot Nothing AndAlso l.fecha_cierre <= #1/1/1900#
    End Sub

    Private Sub dgvLotes_SelectionChanged(sender As Object, e As EventArgs) Handles dgvLotes.SelectionChanged
        MostrarCupones()
    End Sub

    Private Sub btnCerrarLote_Click(sender As Object, e As EventArgs) Handles btnCerrarLote.Click
        Dim l = LoteActual()
        ' Checked again here as well as in the button state; a missing or already closed lot is
        ' ignored.
        If l Is Nothing OrElse l.fecha_cierre > #1/1/1900# Then Return
        If MessageBox.Show(String.Format("¿Desea cerrar el lote {0} del posnet {1}?", l.nro_lote, l.Posnet.v_Nro_Descripcion), "Atención",
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then Return
        ' The close runs inside a transaction opened on ClsLote and is committed only after
        ' CerrarLote has written the lot.
        Dim cls As New ClsLote With {.Lote = l}
        cls.IniciarTrn()
        Try
            cls.CerrarLote()
            cls.gettrn.Commit()
        Catch ex As Exception
            ' On failure, the transaction is rolled back if one exists. The lot is refreshed,
            ' since CerrarLote may already have set its closing date and user in memory.
            cls.gettrn?.Rollback()
            l.Refresh()
            MessageBox.Show("No se pudo cerrar el lote." & vbCrLf & ex.Message, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        ' Runs whether or not the close succeeded: it clears the register operation's list of open
        ' lots, then searches again so both grids and the button reflect the result.
        ClsVariablesSesion.Instancia.CajaOperacion.ClearLstLotePosnetAbiertos()
        Buscar()
    End Sub
End Class
