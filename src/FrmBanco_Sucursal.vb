' Edits one bank branch and its bank accounts, either an existing branch (first constructor,
' flagged "U") or a new one under a given bank (second constructor, flagged "N"). All state lives
' in Cls, and the load handler binds the branch's account list to the grid through bgsCuentas. The
' account actions change only the in-memory list and its EstadoFila flags. Guardar writes the
' entity, its phones and the branch in one transaction, then returns the branch in Tag with
' DialogResult OK. Option Compare Text makes the string comparisons below case-insensitive.
Option Compare Text

Imports modEntities
Imports modEstilos
Imports modFunciones

Public Class FrmBanco_Sucursal

#Region "Variables Locales"
    ''' <summary>
    ''' Sits between the grid and the account list; the handlers later replace its DataSource with a
    ''' filtered copy that hides rows marked "D", so Position indexes that copy.
    ''' </summary>
    Private bgsCuentas As New BindingSource
    ''' <summary>
    ''' Holds the bank, branch, entity and transaction for the whole life of the form.
    ''' </summary>
    Private Cls As New ClsBanco
#End Region

#Region "Constructor"

    ''' <summary>
    ''' Existing branch: the bank and the entity come from the branch itself, and both are flagged
    ''' "U" so that saving updates them.
    ''' </summary>
    Public Sub New(ByVal BancoSucursal As banco_sucursal)
        ' Llamada necesaria para el diseñador. 
        InitializeComponent()
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent(). 
        dgvCuenta.AutoGenerateColumns = False
        Cls.Banco = BancoSucursal.Banco
        Cls.Banco_Sucursal = BancoSucursal

        Cls.Banco_Sucursal.EstadoFila = "U"c
        Cls.Entidad = BancoSucursal.Entidad
        Cls.Entidad.EstadoFila = "U"c
    End Sub

    ''' <summary>
    ''' New branch: links the branch held by Cls to the bank both by object and by id, and flags the
    ''' branch and its entity "N".
    ''' </summary>
    Public Sub New(ByVal banco As banco)
        ' Llamada necesaria para el diseñador. 
        InitializeComponent()
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent(). 
        dgvCuenta.AutoGenerateColumns = False
        Cls.Banco = banco
        Cls.Banco_Sucursal.Banco = banco
        Cls.Banco_Sucursal.banco_id = banco.id
        Cls.Banco_Sucursal.EstadoFila = "N"c
        Cls.Entidad.EstadoFila = "N"c

    End Sub

#End Region

#Region "Eventos de Controles"

    Private Sub FrmBanco_Sucursal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        colMonto.Visible = False

        ' A branch whose entity has no AyN yet gets a title built from the bank name instead.
        If Cls.Banco_Sucursal.Entidad.AyN <> "" Then
            Me.Text = "Sucursal: " & Cls.Banco_Sucursal.Entidad.AyN
        Else
            Me.Text = "Nueva Sucursal: " & Cls.Banco.nombre
        End If
        btnBajaCuenta.Text = "Dar de Alta la Cuenta"

        txtNumero.Text = Cls.Banco_Sucursal.numero

        ' The first binding uses the list itself, unfiltered; the later rebinds swap in a copy
        ' without "D" rows.
        bgsCuentas.DataSource = Cls.Banco_Sucursal.lst_BancoSucursalCuenta
        dgvCuenta.DataSource = bgsCuentas
        ' Only existing branches fill the controls from the entity; new ones start empty.
        If Cls.Banco_Sucursal.EstadoFila = "U" Then
            Cls.CargarEntidad(Me, Cls.Entidad)
        End If

    End Sub

    Private Sub BtnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGuardar.Click
        ' This runs txtNumero_Validating, so an empty number stops the save here.
        If Me.ValidateChildren = False Then
            Exit Sub
        End If
        If MessageBox.Show("¿Está seguro de que desea guardar los datos?", "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
            ' Text that is not numeric is stored as 0; CInt rounds a decimal value, so "12.6" is
            ' stored as 13.
            If IsNumeric(txtNumero.Text) Then
                Cls.Banco_Sucursal.numero = CInt(txtNumero.Text)
            Else
                Cls.Banco_Sucursal.numero = 0
            End If
            ' Copies the control values into the entity before the validity check and the updates
            ' read it.
            Cls.SetEntidad(Me, Cls.Entidad)
            If Cls.SucursalValida Then
                ' The transaction must be started before gettrn is used; all three updates below
                ' share it.
                Call Cls.IniciarTrn()
                Dim exito As Boolean = False
                Try
                    Call Cls.UpdateEntidad()
                    Call Cls.Updatelst_Telefono()

                    ' The branch id is taken from the entity id after UpdateEntidad, so the entity
                    ' must be written first.
                    Cls.Banco_Sucursal.banco_sucursal_id = Cls.Entidad.id
                    Call Cls.UpdateBanco_Sucursal()
                    Call Cls.gettrn.Commit()
                    exito = True
                Catch ex As Exception
                    ' Any failure undoes all three updates and leaves the form open with its
                    ' current data.
                    Call Cls.gettrn.Rollback()
                    MessageBox.Show(ex.Message)
                End Try
                If exito = True Then
                    Me.Tag = Cls.Banco_Sucursal
                    Me.DialogResult = DialogResult.OK
                    MessageBox.Show("La operacion se ejecuto correctamente", "¡EXITO!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Close()
                End If
            Else
                erpError.SetError(txtNumero, "Ya existe el número de sucursal")
            End If
        End If
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        ' Cancel clears the EstadoFila flag on each account and each of its plastic cards,
        ' including rows hidden as "D", so none stays marked for a change.
        For Each cuenta In Cls.Banco_Sucursal.lst_BancoSucursalCuenta
            cuenta.EstadoFila = Nothing
            For Each tarjeta In cuenta.lstTarjetaPlastico
                tarjeta.EstadoFila = Nothing
            Next
        Next
        Me.Close()
    End Sub

    Private Sub cmsCuentas_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsCuentas.Opening
        ' Disables every item first; adding is always allowed, and editing, deleting or toggling
        ' is allowed only for an account of the session's company.
        For Each item In cmsCuentas.Items
            item.Enabled = False
        Next

        btnAgregarCuenta.Enabled = True

        If bgsCuentas.Position = -1 Then Exit Sub
        Dim Cuenta As banco_sucursal_cuenta = bgsCuentas.Item(bgsCuentas.Position)
        ' The date 1900-01-01 is the marker for an active account; any other date means it was
        ' deactivated, so the item offers reactivation.
        If Cuenta.baja <> CDate("1900-01-01 00:00:00") Then
            btnBajaCuenta.Text = "Dar de Alta la Cuenta"
        Else
            btnBajaCuenta.Text = "Dar de Baja la Cuenta"
        End If

        If Cuenta.empresa_id = ClsVariablesSesion.Instancia.Empresa.id Then
            btnModificarCuenta.Enabled = True
            btnEliminarCuenta.Enabled = True
            btnBajaCuenta.Enabled = True
        End If

        Cuenta = Nothing
    End Sub

    Private Sub btnAgregarCuenta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAgregarCuenta.Click
        ' The dialog returns the new account in its Tag, which is appended to the branch's list.
        Dim frmTemp As New FrmBancoSucursalCuenta(Cls.Banco_Sucursal)
        If frmTemp.ShowDialog = Windows.Forms.DialogResult.OK Then
            Cls.Banco_Sucursal.lst_BancoSucursalCuenta.Add(frmTemp.Tag)
            ' Rebinding to the filtered copy and resetting refreshes the grid, which also fires
            ' DataBindingComplete to recolor the rows.
            bgsCuentas.DataSource = (From bsc In Cls.Banco_Sucursal.lst_BancoSucursalCuenta
                                                        Where bsc.EstadoFila <> "D").ToList
            bgsCuentas.ResetBindings(False)
        End If
        frmTemp.Dispose()
    End Sub

    Private Sub btnModificarCuenta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModificarCuenta.Click
        If bgsCuentas.Position = -1 Then Exit Sub
        Dim frmTemp As Form = New FrmBancoSucursalCuenta(CType(bgsCuentas.Item(bgsCuentas.Position), banco_sucursal_cuenta))
        If frmTemp.ShowDialog = Windows.Forms.DialogResult.OK Then
            bgsCuentas.DataSource = (From bsc In Cls.Banco_Sucursal.lst_BancoSucursalCuenta
                                                        Where bsc.EstadoFila <> "D").ToList
            bgsCuentas.ResetBindings(False)
        End If
        frmTemp.Dispose()
    End Sub

    Private Sub txtNumero_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumero.KeyPress
        e.KeyChar = FuncUtiles.contDecimal(txtNumero, e.KeyChar, True, 2)
    End Sub

    ''' <summary>
    ''' An empty number sets the error and cancels, which keeps the focus on the field and blocks
    ''' the save.
    ''' </summary>
    Private Sub txtNumero_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtNumero.Validating
        If txtNumero.Text = "" Then
            erpError.SetError(txtNumero, "Indique el número de sucursal")
            e.Cancel = True
        Else
            erpError.SetError(txtNumero, Nothing)
        End If
    End Sub
    Private Sub EliminarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles btnEliminarCuenta.Click
        If bgsCuentas.Position = -1 Then Exit Sub

        Dim cuenta As banco_sucursal_cuenta = bgsCuentas.Item(bgsCuentas.Position)
        ' Only a saved account (id > 0) is checked, and only its saved cards are queried; for
        ' example, a new account with id 0 gives False without any database call.
        Dim eliminar As Boolean = If(cuenta.id > 0, cuenta.lstTarjetaPlastico.Exists(Function(x) If(x.id > 0, tarjeta_plastico.ExistenPagosProv(x.id, ClsVariablesSesion.Instancia.getConn), False)), False)
        If eliminar = True Then
            MessageBox.Show("No se puede eliminar la cuenta porque existen pagos asociados a sus plásticos.")
            Exit Sub
        End If

        cuenta = Nothing
        If MessageBox.Show("¿Está seguro de que desea eliminar la cuenta bancaria?", "Confirmación", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
            ' The account is marked "D" rather than removed from the list, and the rebind that
            ' follows hides it from the grid.
            CType(bgsCuentas.Item(bgsCuentas.Position), banco_sucursal_cuenta).EstadoFila = "D"c
            bgsCuentas.DataSource = (From bsc In Cls.Banco_Sucursal.lst_BancoSucursalCuenta
                                                                    Where bsc.EstadoFila <> "D").ToList
            bgsCuentas.ResetBindings(False)
        End If
    End Sub

    Private Sub BajaCuentaToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles btnBajaCuenta.Click
        If bgsCuentas.Position = -1 Then Exit Sub

        Dim cuenta As banco_sucursal_cuenta = bgsCuentas.Item(bgsCuentas.Position)
        ' Uses the same 1900-01-01 marker: an active account is asked about "BAJA", an inactive
        ' one about "ALTA".
        If MessageBox.Show("¿Está seguro de que desea dar de " & IIf(cuenta.baja = CDate("1900-01-01 00:00:00"), "BAJA", "ALTA") & " la cuenta bancaria?", "Confirmación", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
            cuenta.EstadoFila = "U"c
            ' Toggles the state: an active account gets Cls.FechaHora as its deactivation date,
            ' and an inactive one is reset to the marker.
            If cuenta.baja = CDate("1900-01-01 00:00:00") Then
                cuenta.baja = Cls.FechaHora
            Else
                cuenta.baja = CDate("1900-01-01 00:00:00")
            End If
            bgsCuentas.DataSource = (From bsc In Cls.Banco_Sucursal.lst_BancoSucursalCuenta
                                                                    Where bsc.EstadoFila <> "D").ToList
            bgsCuentas.ResetBindings(False)
        End If
        cuenta = Nothing
    End Sub

    Private Sub dgvCuenta_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvCuenta.DataBindingComplete
        ' Grays out the rows that are deactivated or belong to another company, matching the rows
        ' whose menu actions stay disabled.
        For Each row As DataGridViewRow In dgvCuenta.Rows
            Dim ban As banco_sucursal_cuenta = row.DataBoundItem
            If ban.baja <> CDate("1900-01-01 00:00:00") Or ban.empresa_id <> ClsVariablesSesion.Instancia.Empresa.id Then
                row.DefaultCellStyle.BackColor = System.Drawing.Color.Gray
                row.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.Gray
            End If
            ban = Nothing
        Next
    End Sub

#End Region

End Class
