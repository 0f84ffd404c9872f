' Manages the branch's cash registers (cajas) from one window: it lists them in a filtered grid,
' edits the selected one and assigns users and points of sale to it. All data goes through the
' shared Cls object. Selecting a grid row makes that row the current caja and reloads its detail
' controls. Edits only mark rows with EstadoFila "N", "U" or "D", and the child grids hide "D"
' rows. Guardar copies the text boxes into the caja and persists it inside a transaction. On
' success it leaves edit mode, reloads the list and reapplies the chosen filter.
Option Compare Text

Imports modEntities
Imports modFunciones

Public Class FrmCaja

    ''' <summary>
    ''' Cls holds the current caja, its user and point-of-sale links, the lists of options still
    ''' available and the transaction, and every handler here reads and writes through it.
    ''' </summary>
    Private Cls As New ClsCaja
    ''' <summary>
    ''' The three binding sources sit between the grids and whatever list the current filter or caja
    ''' supplies, so lists can be swapped without rebinding the grids.
    ''' </summary>
    Private bgsCajas As New BindingSource
    Private bgsUsuarios As New BindingSource
    Private bgsPtoVta As New BindingSource
    ''' <summary>
    ''' Each link handler sets exactly one of these three flags, and FiltrarCajas tests them in that
    ''' order.
    ''' </summary>
    Private flgHabilitado As Boolean
    Private flgTodos As Boolean
    Private flgDes As Boolean
    ''' <summary>
    ''' These hold the grid's styled colours so PintarGrilla can restore them on rows that are no
    ''' longer greyed out.
    ''' </summary>
    Private colorLetra As Color
    Private colorSeleccion As Color

    Private Sub FrmCaja_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Styles are applied first so the colours captured from dgvCaja are the styled ones.
        AdecuarEstilos()
        CargarControles()
        Cls.CargarlstCaja()
        ' The link handler is called directly so the form opens on the "enabled only" filter and
        ' the grid is bound.
        lnkHabilitados_LinkClicked(Nothing, Nothing)
        ' The form starts in browse mode, with the detail groups disabled.
        Habilitar(False)

    End Sub

#Region "inicio"
    Public Sub AdecuarEstilos()
        modEstilos.ClsEstilo.AplicarEstilo(Me, modEntities.ClsVariablesSesion.Instancia)
        colorLetra = dgvCaja.DefaultCellStyle.ForeColor
        colorSeleccion = dgvCaja.DefaultCellStyle.SelectionForeColor

        btnNuevo.Image = My.Resources.add
        btnModificar.Image = My.Resources.modif
        btnGuardar.Image = My.Resources.disk
        btnCancelar.Image = My.Resources.cross
        btnAgregarPto_vta.Image = My.Resources.add
        btnAgrUsuario.Image = My.Resources.add
        btnUsuQuitar.Image = My.Resources.borrar
        btnPtoVtaQuitar.Image = My.Resources.borrar
    End Sub
    ''' <summary>
    ''' Both combos take the record id as their value, which the add handlers read through
    ''' SelectedValue.
    ''' </summary>
    Private Sub CargarControles()
        With cbxUsuario
            .ValueMember = "id"
            .DisplayMember = "ApeyNom"
        End With
        With cbxPtoVenta
            .ValueMember = "id"
            .DisplayMember = "vDescripcionNro"
        End With

        ' Under Mono a grid binds its columns only to the item type it sees when bound.
        bgsCajas.DataSource = GetType(caja)
        bgsUsuarios.DataSource = GetType(usuario)
        bgsPtoVta.DataSource = GetType(pto_vta)
        ' The grids are attached only after their sources have a type, so columns come from that
        ' type.
        dgvCaja.DataSource = bgsCajas
        dgvUsuario.DataSource = bgsUsuarios
        dgvPto_Vta.DataSource = bgsPtoVta
    End Sub
    ''' <summary>
    ''' Edit mode and browse mode are exact opposites, so the grid and Nuevo/Modificar stay locked
    ''' while a caja is being edited.
    ''' </summary>
    Public Sub Habilitar(ByVal flg As Boolean)
        gbxUsuario.Enabled = flg

        gbxPto_vta.Enabled = flg
        gbxCaja.Enabled = flg
        dgvCaja.Enabled = Not flg
        btnNuevo.Enabled = Not flg
        btnModificar.Enabled = Not flg
        btnCancelar.Enabled = flg
        btnGuardar.Enabled = flg
        If flg Then txtNumero.Select()
    End Sub

#End Region

#Region "Carga Objeto"
    ''' <summary>
    ''' Runs on every grid selection change, then refreshes both child lists for the current caja.
    ''' </summary>
    Private Sub CargarCaja()
        With Cls.Caja
            txtNombre.Text = Cls.Caja.nombre
            txtNumero.Text = Cls.Caja.nro
        End With
        CargarUsuarios()
        CargarPtosVta()
    End Sub
    Public Sub CargarUsuarios()
        ' The available users are filtered by the text in txtUsuario, and the combo is rebound to
        ' the result.
        Cls.CargarLstUsuariosDisponibles(txtUsuario.Text)
        cbxUsuario.DataSource = Cls.lstUsuario
        FuncUtiles.cbxAjustaAncho(cbxUsuario)
        ' With nothing left to add, the combo and add button are disabled and a tooltip explains
        ' why for 5000 ms.
        If Cls.lstUsuario.Count = 0 Then
            cbxUsuario.Enabled = False
            btnAgrUsuario.Enabled = False
            ToolTip1.Show("No quedan usuarios de la sucursal para agregar", cbxUsuario, 5000)
        Else
            cbxUsuario.Enabled = True
            btnAgrUsuario.Enabled = True
        End If
        ' Only links not marked "D" are shown, so a removal made before saving disappears from the
        ' grid but stays in lstUsuarioCaja.
        bgsUsuarios.DataSource = (From uc In Cls.Caja.lstUsuarioCaja Where uc.EstadoFila <> "D" Select uc.Usuario).ToList
        ' ResetBindings(False) makes the grid re-read the new list without rebuilding its columns.
        bgsUsuarios.ResetBindings(False)
    End Sub
    Public Sub CargarPtosVta()
        Cls.CargarLstPtosVtaDisponibles()
        cbxPtoVenta.DataSource = Cls.lstPto_Vta
        FuncUtiles.cbxAjustaAncho(cbxPtoVenta)
        If Cls.lstPto_Vta.Count = 0 Then
            cbxPtoVenta.Enabled = False
            btnAgregarPto_vta.Enabled = False
            ToolTip1.Show("No quedan puntos de venta de la sucursal para agregar", cbxPtoVenta, 5000)
        Else
            cbxPtoVenta.Enabled = True
            btnAgregarPto_vta.Enabled = True
        End If
        ' As with users, links marked "D" are hidden but still kept in lstCajaPtoVta.
        bgsPtoVta.DataSource = (From oCPV In Cls.Caja.lstCajaPtoVta Where oCPV.EstadoFila <> "D" Select oCPV.Pto_vta).ToList
        bgsPtoVta.ResetBindings(False)
    End Sub
    Public Sub PintarGrilla()
        For Each row As DataGridViewRow In dgvCaja.Rows
            ' Rows come from bgsCajas, so each DataBoundItem is a caja.
            Dim ccaja As caja = CType(row.DataBoundItem, caja)
            If Not ccaja.vDadaDeBaja Then
                row.DefaultCellStyle.ForeColor = Me.colorLetra
                row.DefaultCellStyle.SelectionForeColor = Me.colorSeleccion
            Else
                row.DefaultCellStyle.ForeColor = Color.Gray
                row.DefaultCellStyle.SelectionForeColor = Color.DarkGray
            End If
        Next
    End Sub

#End Region

#Region "Boton CUD"
    Private Sub btnNuevo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuevo.Click
        Cls.Caja = Nothing
        ' "N" marks the caja as new, so persistence treats it as an insert.
        Cls.Caja.EstadoFila = "N"c
        CargarCaja()
        Habilitar(True)
    End Sub
    Private Sub btnModificar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModificar.Click
        ' "U" marks an update, but the text boxes are copied into the caja only when Guardar runs.
        Cls.Caja.EstadoFila = "U"c
        Habilitar(True)
    End Sub
    Private Sub btnCajaDeshabilitar_Click(sender As System.Object, e As System.EventArgs) Handles btnCajaDeshabilitar.Click
        Cls.Caja.EstadoFila = "U"c
        ' The current date-time in baja marks the caja as disabled, and the change is persisted at
        ' once rather than waiting for Guardar.
        Cls.Caja.baja = ClsMain.FechaHora
        Cls.PersistirCaja()
        ' The list is refiltered so that under "Habilitados" the caja drops out of view.
        FiltrarCajas()

    End Sub
    Private Sub btnCajaHabilitar_Click(sender As System.Object, e As System.EventArgs) Handles btnCajaHabilitar.Click
        Cls.Caja.EstadoFila = "U"c
        ' baja goes back to its type's default value, which brings the caja back into the enabled
        ' filter.
        Cls.Caja.baja = Caja.bajaPropertyType.getDefaultValue
        Cls.PersistirCaja()
        FiltrarCajas()

    End Sub

#End Region

#Region "Links"
    Public Sub FiltrarCajas()
        ' Under Mono a position past the end of the new list breaks the grid's reset.
        bgsCajas.Position = 0
        ' The flags are checked in order, and if none is set the grid keeps its previous list. For
        ' example, after lnkDes only flgDes is true, so only cajas with vDadaDeBaja are bound.
        If flgHabilitado Then
            bgsCajas.DataSource = (From c In Cls.lstCaja Where c.vDadaDeBaja = False).ToList
        ElseIf flgTodos Then
            bgsCajas.DataSource = Cls.lstCaja
        ElseIf flgDes Then
            bgsCajas.DataSource = (From c In Cls.lstCaja Where c.vDadaDeBaja).ToList
        End If
        bgsCajas.ResetBindings(False)
    End Sub
    ''' <summary>
    ''' Each link handler colours its own link SteelBlue, dims the other two, sets its flag and
    ''' refilters.
    ''' </summary>
    Private Sub lnkHabilitados_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHabilitados.LinkClicked
        lnkHabilitados.LinkColor = Color.SteelBlue
        lnkDes.LinkColor = Color.SkyBlue
        lnkTodos.LinkColor = Color.SkyBlue
        flgHabilitado = True
        flgTodos = False
        flgDes = False
        FiltrarCajas()

    End Sub
    Private Sub lnkDes_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDes.LinkClicked
        lnkHabilitados.LinkColor = Color.SkyBlue
        lnkDes.LinkColor = Color.SteelBlue
        lnkTodos.LinkColor = Color.SkyBlue
        flgHabilitado = False
        flgTodos = False
        flgDes = True
        FiltrarCajas()

    End Sub
    Private Sub lnkTodos_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTodos.LinkClicked
        lnkHabilitados.LinkColor = Color.SkyBlue
        lnkDes.LinkColor = Color.SkyBlue
        lnkTodos.LinkColor = Color.SteelBlue

        flgHabilitado = False
        flgTodos = True
        flgDes = False
        FiltrarCajas()
    End Sub

#End Region

#Region "Grilla"
    Private Sub dgvCaja_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dgvCaja.SelectionChanged
        If dgvCaja.CurrentRow IsNot Nothing Then
            ' Every selection change, including the one fired by rebinding, replaces Cls.Caja with
            ' the row's item.
            Cls.Caja = CType(dgvCaja.CurrentRow.DataBoundItem, caja)
        Else
            Cls.Caja = Nothing
        End If
        CargarCaja()

    End Sub
    Private Sub dgvCaja_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvCaja.DataBindingComplete
        ' Row colours are set per row, so they have to be painted again after each rebinding.
        PintarGrilla()
    End Sub

#End Region

#Region "ContextMenu"
    Private Sub cmsCaja_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles cmsCaja.Opening
        If dgvCaja.CurrentRow IsNot Nothing Then
            ' Cls.Caja follows the current row through SelectionChanged, so only the action that
            ' applies to its state is enabled.
            If Cls.Caja.vDadaDeBaja Then
                btnCajaHabilitar.Enabled = True
                btnCajaDeshabilitar.Enabled = False
            Else
                btnCajaHabilitar.Enabled = False
                btnCajaDeshabilitar.Enabled = True
            End If
        Else
            ' With no current row the menu does not open at all.
            e.Cancel = True
        End If
    End Sub

#End Region

#Region "Usuario_Caja"
    Private Sub txtUsuario_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUsuario.TextChanged
        ' The available-user list is reloaded on every keystroke, narrowing it by the typed text.
        CargarUsuarios()
    End Sub
    Private Sub btnAgrUsuario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAgrUsuario.Click
        Cls.UsuarioCaja = Nothing
        With Cls.UsuarioCaja
            .EstadoFila = "N"c
            ' SelectedValue is the user's id because ValueMember is "id".
            .usuario_id = CInt(cbxUsuario.SelectedValue)
            .caja_id = Cls.Caja.id
        End With
        ' The link is added only in memory and is written when Guardar persists the caja.
        ' CargarUsuarios then refreshes both the available list and the grid.
        Cls.Caja.lstUsuarioCaja.Add(Cls.UsuarioCaja)
        CargarUsuarios()

    End Sub
    Private Sub cmsUsuario_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles cmsUsuario.Opening
        If dgvUsuario.CurrentRow Is Nothing Then
            e.Cancel = True
        End If
    End Sub
    Private Sub btnUsuQuitar_Click(sender As System.Object, e As System.EventArgs) Handles btnUsuQuitar.Click
        Cls.Usuario = CType(dgvUsuario.CurrentRow.DataBoundItem, usuario)

        If MessageBox.Show(String.Format("¿Está seguro de que desea desasignar al usuario {0} de la caja {1}?", Cls.Usuario.ApeyNom, Cls.Caja.nombre), "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.None) = System.Windows.Forms.DialogResult.Yes Then
            ' Find returns the first link in the caja whose usuario_id matches the user chosen in
            ' the grid.
            Cls.UsuarioCaja = Cls.Caja.lstUsuarioCaja.Find(Function(X As usuario_caja) X.usuario_id = Cls.Usuario.id)

            ' The link is marked "D" instead of being removed, so persistence can delete it while
            ' the grid already hides it.
            Cls.UsuarioCaja.EstadoFila = "D"c
            CargarUsuarios()
        End If

    End Sub

#End Region

#Region "PtoVta_Caja"
    Private Sub btnAgregarPto_vta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAgregarPto_vta.Click
        Cls.CajaPtoVta = Nothing
        With Cls.CajaPtoVta
            .EstadoFila = "N"c
            ' The selected point of sale's id comes from the combo's "id" value member.
            .pto_vta_id = CInt(cbxPtoVenta.SelectedValue)
            .caja_id = Cls.Caja.id
        End With
        Cls.Caja.lstCajaPtoVta.Add(Cls.CajaPtoVta)
        CargarPtosVta()
    End Sub
    Private Sub cmsPtoVta_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles cmsPtoVta.Opening
        If dgvPto_Vta.CurrentRow Is Nothing Then
            e.Cancel = True
        End If
    End Sub
    Private Sub btnPtoVtaQuitar_Click(sender As System.Object, e As System.EventArgs) Handles btnPtoVtaQuitar.Click
        Cls.pto_Vta = CType(dgvPto_Vta.CurrentRow.DataBoundItem, pto_vta)
        If MessageBox.Show(String.Format("Esta seguro que desea desasignar el punto de venta {0} de la Caja {1}?", Cls.pto_Vta.descripcion, Cls.Caja.nombre), "Atención ", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
            ' This looks up the first link whose pto_vta_id matches the chosen point of sale.
            Cls.CajaPtoVta = Cls.Caja.lstCajaPtoVta.Find(Function(X As caja_pto_vta) X.pto_vta_id = Cls.pto_Vta.id)
            ' As with users, marking the link "D" hides it now and leaves the delete to Guardar.
            Cls.CajaPtoVta.EstadoFila = "D"c
            CargarPtosVta()
        End If
    End Sub

#End Region

#Region "PersistirCaja"
    Private Sub btnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardar.Click
        ' Nothing is copied or saved unless every child control passes validation.
        If ValidateChildren() Then
            With Cls.Caja
                ' Text that is not numeric is stored as 0. For example, "12a" gives nro = 0 and
                ' "12" gives 12.
                If IsNumeric(txtNumero.Text) Then .nro = CInt(txtNumero.Text) Else .nro = 0
                .nombre = txtNombre.Text
                ' The caja always takes the session's current branch.
                .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
            End With

            Dim oks As Boolean = False
            ' The transaction is opened before persisting. It is committed on success, or rolled
            ' back on any exception with the error text shown.
            Cls.IniciarTrn()
            Try
                Cls.PersistirCaja()
                Cls.gettrn.Commit()
                oks = True

            Catch ex As Exception
                Cls.gettrn.Rollback()
                MessageBox.Show(My.Resources.ERROR_GUARDAR + vbCrLf + ex.Message, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End Try
            ' Only after a successful commit does the form reuse the Cancel handler. After a
            ' failure it stays in edit mode so the user can correct the data.
            If oks Then btnCancelar_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub btnCancelar_Click(sender As System.Object, e As System.EventArgs) Handles btnCancelar.Click
        ' Leaves edit mode, reloads lstCaja through Cls and reapplies whichever filter is active.
        Habilitar(False)
        Cls.CargarlstCaja()
        FiltrarCajas()

    End Sub

#End Region

End Class
