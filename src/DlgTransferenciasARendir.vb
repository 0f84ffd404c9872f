' Lets the user pick, from a grid, customer transfers that have not yet been settled, and hands
' the checked ones back to the caller. On load and on each search, cargarTransferenciasARendir
' fetches the matching pago_cuenta rows. It then batch-loads the linked payments, processes,
' invoices, receipts, customers and users, and wires them together in memory. After that it
' filters by reference, user and the exclusion list, and binds the result sorted by date.
' btnAceptar_Click collects the checked rows into Me.Tag and closes with OK. The caller should
' read Tag only after an OK result.
Option Compare Text
Imports modFunciones
Imports modEntities
Imports MySql.Data.MySqlClient
Public Class DlgTransferenciasARendir

    ''' <summary>
    ''' Rows from the latest search. Each search replaces the list, and the grid is bound to a
    ''' sorted copy of it.
    ''' </summary>
    Private lstPagoCuenta As New List(Of pago_cuenta)
    ''' <summary>
    ''' Rows that must never be offered. It is seeded from the constructor and grows on each search
    ''' with payments whose receipt is annulled. It is never cleared, so exclusions persist across
    ''' repeated searches.
    ''' </summary>
    Private lstBlackList As New List(Of pago_cuenta)
    ''' <summary>
    ''' Upper-case reference text used as a substring filter. An empty value disables that filter.
    ''' </summary>
    Private nroReferencia As String = ""

    ''' <summary>
    ''' Stores the given session as the shared singleton, which every later query uses for its
    ''' connection. A Nothing exclusion list becomes an empty one so later Any/Exists calls are
    ''' valid.
    ''' </summary>
    Sub New(ClsVarSes As ClsVariablesSesion, Optional ByVal lstBlackPC As List(Of pago_cuenta) = Nothing, Optional txt As String = "")
        InitializeComponent()
        ClsVariablesSesion.Instancia = ClsVarSes
        lstBlackList = If(lstBlackPC, New List(Of pago_cuenta))
        nroReferencia = txt
    End Sub
    Private Sub DlgTransferenciasARendir_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        modEstilos.ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        dgvTransferencias.AutoGenerateColumns = False
        lblResultadosBusqueda.ForeColor = Color.Red

        ' If the user's cashbox check fails, loading stops here: no dates, combos or rows are set
        ' up.
        If Not ClsVariablesSesion.Instancia.Usuario.CajaValida(True) Then
            Exit Sub
        End If

        ' The default range is the whole current month of the session date, for example the 1st to
        ' the 31st.
        dtpDesde.Value = FuncUtiles.getPrimerDiaDelMes(ClsVariablesSesion.Instancia.FechaHoy)
        dtpHasta.Value = FuncUtiles.getUltimoDiaDelMes(ClsVariablesSesion.Instancia.FechaHoy)
        CargarComboBoxs()
        cargarTransferenciasARendir()
        GridFinder1.mostrarSiempre(True)
        GridFinder1.Grilla = dgvTransferencias

        Me.ActiveControl = btnBuscar
    End Sub

    Private Sub CargarComboBoxs()
        Dim lst_BancoSucursalCuenta As New List(Of banco_sucursal_cuenta)
        Dim bsc As New banco_sucursal_cuenta
        bsc.Banco_sucursal.nombre = "(TODOS)"
        lst_BancoSucursalCuenta.Add(bsc)
        ' Keeps only accounts whose baja equals 1900-01-01 and that belong to the session company.
        lst_BancoSucursalCuenta.AddRange((From bsc2 As banco_sucursal_cuenta In ClsEnumerados.Instancia.lst_banco_sucursal_cuenta
                                          Where bsc2.baja = DateTime.Parse("1900-01-01 00:00:00") AndAlso bsc2.empresa_id = ClsVariablesSesion.Instancia.Empresa.id
                                          Select bsc2).ToList)

        With cbxBancoSucursalCuenta
            .ValueMember = "id"
            .DisplayMember = "v_Descripcion"
            .DataSource = lst_BancoSucursalCuenta
        End With
        FuncUtiles.cbxAjustaAncho(cbxBancoSucursalCuenta)

        Dim lst_usuario As New List(Of usuario)
        Dim usuario As New usuario
        usuario.nombre = "(TODOS)"
        lst_usuario.Add(usuario)
        lst_usuario.AddRange(ClsEnumerados.Instancia.lst_UsuariosActivos.Select(Function(u) u).ToList())
        lst_usuario = lst_usuario.OrderBy(Function(x) x.ApeyNom).ToList

        With cbxUsuario
            .ValueMember = "id"
            .DisplayMember = "ApeyNom"
            .DataSource = lst_usuario
        End With
        FuncUtiles.cbxAjustaAncho(cbxUsuario)
    End Sub

    Private Sub dgvTransferencias_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvTransferencias.CellDoubleClick
        ' A double click on the check column only toggles it. A double click anywhere else accepts
        ' the dialog with whatever rows are already checked.
        If e.ColumnIndex = colCheck.Index Then Exit Sub
        btnAceptar_Click(Nothing, Nothing)
    End Sub
    Private Sub cargarTransferenciasARendir()
        ' The search button is disabled while loading and re-enabled at the end.
        btnBuscar.Enabled = False
        Dim lstFpCtaCte As New List(Of Integer)
        ' Payment-method ids of type "TRANSFERENCIA A RENDIR" whose aplicable text contains
        ' "CLIENTE". These restrict which pago_cuenta rows are fetched.
        lstFpCtaCte = (From fp In ClsEnumerados.Instancia.Formas_Pago
                       Where fp.tipo = "TRANSFERENCIA A RENDIR" AndAlso fp.aplicable.Contains("CLIENTE")
                       Select fp.id).Distinct.ToList

        lstPagoCuenta = New List(Of pago_cuenta)
        lstPagoCuenta = pago_cuenta.FillListByTransfARendir(ClsVariablesSesion.Instancia.getConn, lstFpCtaCte,
                                                                        True,
                                                                        cbxBancoSucursalCuenta.SelectedValue,
                                                                        dtpDesde.Value, dtpHasta.Value)

        ' Each related type is loaded with one id-list query rather than one query per row. The
        ' objects are then joined below with List.Find.
        Dim lstBscIds = (From pp As pago_cuenta In lstPagoCuenta Select pp.banco_sucursal_cuenta_id).Distinct.ToList
        Dim lstBsc = banco_sucursal_cuenta.FillListByIds(lstBscIds, ClsVariablesSesion.Instancia.getConn)
        Dim lstPagoIds = (From p As pago_cuenta In lstPagoCuenta Select p.pago_id).ToList
        Dim lstPago = pago.FillListByIds(lstPagoIds, ClsVariablesSesion.Instancia.getConn)
        Dim lstProcesoIds = (From p As pago In lstPago Select p.proceso_id).Distinct.ToList
        Dim lstProceso = proceso.FillListByProcesoIds(lstProcesoIds, ClsVariablesSesion.Instancia.getConn)
        Dim lstPagoCtaCteIds = (From p As pago In lstPago Select p.id).Distinct.ToList
        Dim lstPagoCtaCte = pago_ctacte.FillListByPagoIds(lstPagoCtaCteIds, ClsVariablesSesion.Instancia.getConn)
        Dim lstFacturaIds = (From p As pago In lstPago Select p.factura_id).Distinct.ToList
        Dim lstFactura = factura.FillListByIds(lstFacturaIds, ClsVariablesSesion.Instancia.getConn)
        Dim lstReciboIds = (From p As pago In lstPago Select p.recibo_id).Distinct.ToList
        Dim lstRecibo = recibo.FillListByIds(lstReciboIds, ClsVariablesSesion.Instancia.getConn)
        'obtengo todos los Clientes y Usuario
        Dim lstEntidadIds As New List(Of Integer)
        ' Customer ids come from both invoices and receipts. Distinct is applied per source, so an
        ' id found in both appears twice in the list.
        lstEntidadIds.AddRange((From f As factura In lstFactura Select f.entidad_id).ToList.Distinct)
        lstEntidadIds.AddRange((From rec As recibo In lstRecibo Select rec.cliente_id).ToList.Distinct)
        Dim lstCliente = cliente.FillListByEntidadIdsCliente(lstEntidadIds, ClsVariablesSesion.Instancia.getConn, True)
        Dim lstUsuarioIds As New List(Of Integer)
        lstUsuarioIds.AddRange((From f As factura In lstFactura Select f.usuario_id).ToList.Distinct)
        lstUsuarioIds.AddRange((From rec As recibo In lstRecibo Select rec.usuario_id).ToList.Distinct)
        Dim lstUsuario = usuario.FillListByUsuarioIds(lstUsuarioIds, ClsVariablesSesion.Instancia.getConn)

        For Each f As factura In lstFactura
            f.Cliente = lstCliente.Find(Function(x) x.id = f.entidad_id)
            f.Usuario = lstUsuario.Find(Function(x) x.id = f.usuario_id)
        Next

        For Each rec As recibo In lstRecibo
            rec.Cliente = lstCliente.Find(Function(x) x.id = rec.cliente_id)
            rec.Usuario = lstUsuario.Find(Function(x) x.id = rec.usuario_id)
        Next

        For Each p As pago In lstPago
            p.Proceso = lstProceso.Find(Function(x) x.id = p.proceso_id)
            Dim pcuenta = lstPagoCtaCte.Find(Function(x) x.pago_id = p.id)
            ' A payment without a current-account record gets a blank pago_ctacte, so later reads
            ' of PagoCtaCte need no null check.
            If pcuenta Is Nothing Then
                p.PagoCtaCte = New pago_ctacte
            Else
                p.PagoCtaCte = pcuenta
            End If
            ' A negative factura_id or recibo_id means the payment has no invoice or receipt to
            ' attach.
            If p.factura_id >= 0 Then
                p.Factura = lstFactura.Find(Function(x) x.id = p.factura_id)
            End If
            If p.recibo_id >= 0 Then
                p.Recibo = lstRecibo.Find(Function(x) x.id = p.recibo_id)
                If p.Recibo.vEstaAnulado Then
                    ' A payment backed by an annulled receipt is excluded from this and every
                    ' later search.
                    lstBlackList.Add(p.PagoCuenta)
                End If
            End If

        Next


        For Each pc As pago_cuenta In lstPagoCuenta
            ' Only positive ids are looked up. Rows with id 0 or less keep their existing bank
            ' account and payment references.
            If pc.banco_sucursal_cuenta_id > 0 Then
                pc.Banco_sucursal_cuenta = lstBsc.Find(Function(x) x.id = pc.banco_sucursal_cuenta_id)
            End If
            If pc.pago_id > 0 Then
                pc.Pago = lstPago.Find(Function(x) x.id = pc.pago_id)
            End If
        Next

        If nroReferencia <> "" Then
            ' Keeps rows whose upper-cased reference contains nroReferencia. For example, "AB12"
            ' matches "xab123".
            lstPagoCuenta = lstPagoCuenta.FindAll(Function(x) x.vNroReferencia.ToUpper.Contains(nroReferencia))
        End If

        Dim usuarioId = cbxUsuario.SelectedValue
        ' A user filter applies only when the selected id is positive. It compares against the
        ' user of the payment's process.
        If usuarioId > 0 Then
            lstPagoCuenta = lstPagoCuenta.FindAll(Function(x) x.Pago.Proceso.usuario_id = usuarioId)
        End If

        If lstBlackList.Any Then
            ' Removes every row whose id is in the exclusion list. For example, rows {3, 5, 7}
            ' with exclusions {5} leave {3, 7}.
            lstPagoCuenta = lstPagoCuenta.FindAll(Function(x) lstBlackList.Exists(Function(y) y.id = x.id) = False)
        End If

        ' When nothing matches, the grid is emptied and the message is shown.
        If lstPagoCuenta.Any Then
            ' Rows are shown oldest first by fechahora. SortList wraps the list for binding.
            dgvTransferencias.DataSource = New SortList(Of pago_cuenta)((From pg As pago_cuenta In lstPagoCuenta
                                                                         Order By pg.fechahora).ToList)
        Else
            dgvTransferencias.DataSource = New SortList(Of pago_cuenta)(lstPagoCuenta)
            lblResultadosBusqueda.Text = $"{modRecursos.My.Resources.Resources.SIN_RESULTADOS}"
            lblResultadosBusqueda.Visible = True
            ' The timer hides the "no results" label on its first tick.
            tmrMsj.Start()
        End If
        btnBuscar.Enabled = True
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        Dim lstCtas As New List(Of pago_cuenta)
        For Each r As DataGridViewRow In dgvTransferencias.Rows
            ' Only rows whose check cell holds True are returned. DataBoundItem is the bound
            ' pago_cuenta itself.
            If r.Cells(colCheck.Index).Value = True Then
                lstCtas.Add(r.DataBoundItem)
            End If
        Next

        ' The caller reads the checked pago_cuenta list from Tag. Setting DialogResult closes the
        ' modal dialog.
        Me.Tag = lstCtas
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
        cargarTransferenciasARendir()
    End Sub

    Private Sub dgvTransferencias_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvTransferencias.CellContentClick
        ' This handler toggles the check value in code. Without it, a click on the check cell
        ' would not change its value.
        If dgvTransferencias.CurrentRow Is Nothing Then Exit Sub

        If e.ColumnIndex = colCheck.Index Then
            dgvTransferencias.CurrentRow.Cells(e.ColumnIndex).Value = Not dgvTransferencias.CurrentRow.Cells(e.ColumnIndex).Value
        End If
    End Sub

    Private Sub tmrMsj_Tick(sender As Object, e As EventArgs) Handles tmrMsj.Tick
        tmrMsj.Stop()
        If lblResultadosBusqueda.Visible Then lblResultadosBusqueda.Visible = False
    End Sub

    Private Sub MarcarSeleccionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MarcarSeleccionToolStripMenuItem.Click
        For Each row As DataGridViewRow In dgvTransferencias.SelectedRows
            ' Each selected row is flipped, not set. Rows that were already checked become
            ' unchecked.
            row.Cells(colCheck.Index).Value = Not row.Cells(colCheck.Index).Value
        Next
    End Sub
End Class
