' Lets the user create or edit an account of a bank branch, together with its date-ranged
' overdraft agreements and, for card accounts, the card and closing day. The constructor chosen
' sets the row state on the shared Cls.BancoSucursalCuenta: "N" for a new account tied to the
' given branch, "U" for an existing one. Load fills the combos, copies an existing account into
' the controls and embeds the card-plastics editor. Agreements are edited in memory in the
' account's lstBancoCuentaAcuerdo list, and removed ones are only flagged "D". btnAceptar copies
' the controls back and hands the account to the caller through Tag.
Option Compare Text

Imports modEntities
Imports modFunciones
Imports modEstilos

Public Class FrmBancoSucursalCuenta

    ''' <summary>
    ''' Holds the account being edited and the selected agreement; every handler reads and writes
    ''' through it.
    ''' </summary>
    Dim Cls As New ClsBanco

    Private colBack As Color
    Private colFore As Color
    Private colSelBack As Color
    Private colSelFore As Color
    Private colorGris As Color
    Private colorAzul As Color

    'Ctor
    Public Sub New(banco_sucursal As banco_sucursal)
        InitializeComponent()

        'Crear nueva cuenta para la sucursal número xx
        Cls.Banco_Sucursal = banco_sucursal
        ' The new account gets both the branch object and its id so that later code can use
        ' either.
        Cls.BancoSucursalCuenta = New banco_sucursal_cuenta
        Cls.BancoSucursalCuenta.EstadoFila = "N"
        Cls.BancoSucursalCuenta.Banco_sucursal = banco_sucursal
        Cls.BancoSucursalCuenta.banco_sucursal_id = banco_sucursal.banco_sucursal_id
    End Sub

    'Ctor
    Public Sub New(cuenta As banco_sucursal_cuenta)
        InitializeComponent()

        'Modificar cuenta indicada
        Cls.BancoSucursalCuenta = cuenta
        ' The caller's object is edited in place, so the changes reach it even before the dialog
        ' returns.
        Cls.BancoSucursalCuenta.EstadoFila = "U"
    End Sub

    Private Sub FrmBancoSucursalCuenta_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AdecuarEstilos()
        cbxTipo.DataSource = ClsEnumerados.Instancia.lst_TipoCuentaBancaria

        ' Default agreement range when the form opens: today to one month later.
        dtpDesde.Value = ClsMain.FechaHoy
        dtpHasta.Value = ClsMain.FechaHoy.AddMonths(1)

        ' CargarCuenta runs before cbxTarjeta is bound below, so its card selection has no effect
        ' there; the tarjeta_id check further down selects the card again.
        If Cls.BancoSucursalCuenta.EstadoFila = "U" Then
            Me.Text = "Modificar Cuenta"
            CargarCuenta()
        Else
            Me.Text = "Nueva Cuenta"
        End If

        'Combo Tarjetas
        With cbxTarjeta 'Combo TC
            .ValueMember = "id"
            .DisplayMember = "nombre"
            Dim tt As New List(Of tarjeta)
            tt.Add(New tarjeta With {.nombre = "(Seleccionar...)"})
            ' Only active cards whose lst_Tarjeta is empty are offered. The placeholder row sets
            ' no id, and cbxTarjeta_Validating rejects a SelectedValue of 0 as no choice.
            tt.AddRange(ClsEnumerados.Instancia.lst_tarjeta.FindAll(Function(x) x.activo AndAlso x.lst_Tarjeta.Count = 0))
            .DataSource = tt
            FuncUtiles.cbxAjustaAncho(cbxTarjeta)
            If Cls.BancoSucursalCuenta.tarjeta_id > 0 Then
                .SelectedValue = Cls.BancoSucursalCuenta.tarjeta_id
            End If
        End With

        ' The closing day is stored as an extra value on the account. Any numeric value overrides
        ' the one CargarCuenta set, and a missing or non-numeric one leaves the control unchanged.
        Dim val As String = Cls.BancoSucursalCuenta.getAdicional(banco_sucursal_cuenta.vNombreAdicDiaCierre)
        If val IsNot Nothing AndAlso IsNumeric(val) Then
            nudDiaCierre.Value = CDec(val)
        End If

        ' Reads the parameter, passing a default, a description, an access level and a group. If
        ' the value is numeric and matches an account id, that account is named in the
        ' card-account help label. Otherwise the label stays as designed.
        Dim cuentaMadre As String = parametro.GetValor("CUENTA MADRE PROVEEDOR", "21100000", "Cuenta madre de la deuda con proveedor (Pasivo)", ClsEnumerados.Acceso.INTERNO, "CONTABLE")

        If cuentaMadre IsNot Nothing AndAlso IsNumeric(cuentaMadre) Then 'hayamos o no cuenta madre, seguimos,
            'buscamos la cuenta madre
            Dim cm As cuenta = ClsEnumerados.Instancia.Cuentas.Find(Function(x) x.id = CDbl(cuentaMadre))
            'si pudimos obtenerla, la indicamos en el texto de ayuda
            If cm IsNot Nothing Then
                lblTarjetaCuenta.Text += " Debe ser hija de la cuenta " & cm.v_IdDescripcion.Trim
            End If
        End If

        AgregarFrmPlasticos()
    End Sub

    ''' <summary>
    ''' Used only so that its split container can be hosted inside this form.
    ''' </summary>
    Private frmTP As modTarjeta.FrmTarjetaPlastico

    Private Sub AgregarFrmPlasticos()

        ' The plastics form is never shown by itself. Its load handler is called directly so that
        ' its controls get filled before spcTodo is moved into pnlPlasticos.
        frmTP = New modTarjeta.FrmTarjetaPlastico(Cls.BancoSucursalCuenta)
        frmTP.FrmTarjetPlastico_Load(Nothing, Nothing)

        pnlPlasticos.Controls.Add(frmTP.spcTodo)

    End Sub

    Private Sub AdecuarEstilos()

        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        ClsEstilo.AplicarPropiedad(lblTitAcuerdo, "ForeColor", "colorResaltado")

        pbxInfo.Image = My.Resources.Resources.info.ToBitmap()

        ' When the agreement panel only inherits its parent's back colour and that differs from
        ' the form's, it takes the form's colour instead.
        If pnlAcuerdo.BackColor = pnlAcuerdo.Parent.BackColor Then
            If Me.BackColor <> pnlAcuerdo.Parent.BackColor Then
                pnlAcuerdo.BackColor = Me.BackColor
            End If
        End If

        ClsEstilo.AplicarPropiedad(lblTitAcuerdo, "ForeColor", "colorResaltado2")
        ' The help label copies whatever colour the title ended with, after both style calls.
        lblTarjetaCuenta.ForeColor = lblTitAcuerdo.ForeColor

    End Sub

    Private Sub CargarCuenta()
        With Cls.BancoSucursalCuenta
            txtNro.Text = .numero
            cbxTipo.Text = .tipo
            txtCuenta.Text = .Cuenta.v_IdDescripcion
            txtMonto.Text = CStr(.monto)
            ' Rows flagged "D" stay in the list but are filtered out here and wherever the grid is
            ' rebound.
            dgvAcuerdos.DataSource = Cls.BancoSucursalCuenta.lstBancoCuentaAcuerdo.FindAll(Function(x) x.EstadoFila <> "D")

            ' The card and closing-day controls are filled only for card accounts. A closing day
            ' of 0 or less shows the control's minimum.
            If .tipo = "CUENTA TARJETA" Then

                cbxTarjeta.SelectedValue = .tarjeta_id

                If .vDiaCierreAdic > 0 Then
                    nudDiaCierre.Value = .vDiaCierreAdic
                Else
                    nudDiaCierre.Value = nudDiaCierre.Minimum
                End If

            End If

        End With
    End Sub

    Private Sub txtNro_TextChanged(sender As Object, e As EventArgs) Handles txtNro.TextChanged
        ' Clears the duplicate-number error that btnAceptar sets, as soon as the number is edited.
        If erpError.GetError(txtNro) <> "" Then
            erpError.SetError(txtNro, Nothing)
        End If
    End Sub

    Private Sub FrmBancoSucursalCuenta_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = Chr(Keys.Escape) Then Me.Close()
    End Sub

    Private Sub btnBuscarCuenta_Click(sender As Object, e As EventArgs) Handles btnBuscarCuenta.Click
        Using dlg As New modCuentas.DlgCuenta(ClsVariablesSesion.Instancia)
        With dlg
            If .ShowDialog = DialogResult.OK Then
                ' The dialog returns the chosen account in its Tag. Setting cuenta_id is what lets
                ' btnBuscarCuenta_Validating pass.
                Cls.BancoSucursalCuenta.Cuenta = .Tag
                Cls.BancoSucursalCuenta.cuenta_id = .Tag.id
                txtCuenta.Text = Cls.BancoSucursalCuenta.Cuenta.v_IdDescripcion
            End If
        End With
        End Using
    End Sub

    Private Sub btnBuscarCuenta_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles btnBuscarCuenta.Validating
        ' A cuenta_id of 0 means no account was chosen yet. Cancelling keeps focus from leaving
        ' and makes ValidateChildren fail.
        If Cls.BancoSucursalCuenta.cuenta_id = 0 Then
            erpError.SetError(btnBuscarCuenta, "Debe indicar la cuenta")
            e.Cancel = True
            Return
        Else
            erpError.SetError(btnBuscarCuenta, Nothing)
        End If
    End Sub

    Private Sub txtDec_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTopeExcedente.KeyPress, txtMonto.KeyPress, txtInteresExcedente.KeyPress, txtInteres.KeyPress
        ' Each key goes through FuncUtiles.contDecimal, and the character it returns replaces the
        ' one typed.
        e.KeyChar = FuncUtiles.contDecimal(sender, e.KeyChar, False, 2)
    End Sub

    Private Sub cbxTipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxTipo.SelectedIndexChanged
        If cbxTipo.Text = "CUENTA TARJETA" Then
            ' One panel shows, the other collapses (Mono does not expand the other by itself). The
            ' Visible checks in validation and in btnAceptar_Click depend on which panel is
            ' showing.
            spcAbajo.Panel1Collapsed = False
            spcAbajo.Panel2Collapsed = True
        Else
            spcAbajo.Panel2Collapsed = False
            spcAbajo.Panel1Collapsed = True
        End If
    End Sub

    Private Sub cbxTarjeta_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cbxTarjeta.Validating
        ' The check applies only while the card panel is showing. For other account types a hidden
        ' combo never blocks saving.
        If cbxTarjeta.Visible AndAlso cbxTarjeta.SelectedValue = 0 Then
            erpError.SetError(sender, "Indique el dato")
            e.Cancel = True
            Return
        End If
        erpError.SetError(sender, Nothing)
    End Sub

    Private Sub nudDiaCierre_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles nudDiaCierre.Validating
        ' Like the card check, this runs only while the card panel is visible, so 0 is refused
        ' only for card accounts.
        If nudDiaCierre.Visible AndAlso nudDiaCierre.Value = 0 Then
            erpError.SetError(sender, "Indique el día de cierre, entre 1 y 31")
            e.Cancel = True
            Return
        End If
        erpError.SetError(sender, Nothing)
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        ' ValidateChildren runs only handlers wired with Handles: account, card and closing day.
        ' The agreement fields have no Handles clause and are checked only through AcuerdoValido
        ' when an agreement is added.
        If ValidateChildren() Then

            With Cls.BancoSucursalCuenta
                .numero = txtNro.Text
                .tipo = cbxTipo.Text
                .Empresa = ClsVariablesSesion.Instancia.Empresa
                .empresa_id = ClsVariablesSesion.Instancia.Empresa.id

                ' Visibility picks the fields to keep. A non-card account clears its card and
                ' stores an empty closing day, so a previous card's data does not remain.
                If cbxTarjeta.Visible Then
                    .tarjeta_id = cbxTarjeta.SelectedValue
                Else
                    .tarjeta_id = Nothing
                End If

                If nudDiaCierre.Visible Then
                    .setAdicional(banco_sucursal_cuenta.vNombreAdicDiaCierre, nudDiaCierre.Value)
                Else
                    .setAdicional(banco_sucursal_cuenta.vNombreAdicDiaCierre, "")
                End If
            End With

            ' When Cls.CuentaValida is false, the account is not returned and the number box shows
            ' the duplicate number-and-type error.
            If Cls.CuentaValida Then
                Try
                    ' The caller reads the edited account from Tag after an OK result.
                    Me.Tag = Cls.BancoSucursalCuenta
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                Catch ex As Exception
                    Throw New Exception(ex.Message)
                End Try
            Else
                erpError.SetError(txtNro, "Ya existe una cuenta el mismo número y tipo")
            End If

        End If
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

#Region "Acuerdo de giro en descubierto"

    Private Sub dgvAcuerdos_SelectionChanged(sender As Object, e As EventArgs) Handles dgvAcuerdos.SelectionChanged
        If dgvAcuerdos.CurrentRow IsNot Nothing Then
            ' Keeps Cls.BancoCuentaAcuerdo pointing at the row under the cursor; Modificar and
            ' Quitar act on it.
            Cls.BancoCuentaAcuerdo = CType(dgvAcuerdos.CurrentRow.DataBoundItem, banco_cuenta_acuerdo)
        Else
            Cls.BancoCuentaAcuerdo = Nothing
        End If
    End Sub

    Private Sub btnAgregarAcuerdo_Click(sender As Object, e As EventArgs) Handles btnAgregarAcuerdo.Click
        If AcuerdoValido() Then

            ' A disabled grid means Modificar was used, so the selection could not
            ' change.
            If Not dgvAcuerdos.Enabled Then
                btnAgregarAcuerdo.Image = My.Resources.Resources.add
                ToolTip1.SetToolTip(btnAgregarAcuerdo, "Agregar Acuerdo")
                dgvAcuerdos.Enabled = True
            Else
                Cls.BancoCuentaAcuerdo = Nothing
                Cls.BancoSucursalCuenta.lstBancoCuentaAcuerdo.Add(Cls.BancoCuentaAcuerdo)
            End If

            With Cls.BancoCuentaAcuerdo
                .tope = txtMonto.Text
                .interes = txtInteres.Text
                .tope_excedente = txtTopeExcedente.Text
                .interes_excedente = txtInteresExcedente.Text
                .desde = dtpDesde.Value
                .hasta = dtpHasta.Value
            End With

            ' Reuses the cancel handler to clear edit mode and rebind the grid, so the added or
            ' changed agreement shows.
            btnCancelarAcuerdo_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub CargarAcuerdo()
        With Cls.BancoCuentaAcuerdo
            txtMonto.Text = .tope
            txtInteres.Text = .interes
            txtTopeExcedente.Text = .tope_excedente
            txtInteresExcedente.Text = .interes_excedente
            dtpDesde.Value = .desde
            dtpHasta.Value = .hasta
        End With
    End Sub

    Private Sub btnCancelarAcuerdo_Click(sender As Object, e As EventArgs) Handles btnCancelarAcuerdo.Click
        Cls.BancoCuentaAcuerdo = Nothing
        CargarAcuerdo()
        ' Re-enables the grid and restores the add icon and tooltip, and the rebind drops any
        ' agreements flagged "D".
        dgvAcuerdos.Enabled = True
        btnAgregarAcuerdo.Image = My.Resources.Resources.add
        ToolTip1.SetToolTip(btnAgregarAcuerdo, "Agregar Acuerdo")
        dgvAcuerdos.DataSource = Cls.BancoSucursalCuenta.lstBancoCuentaAcuerdo.FindAll(Function(x) x.EstadoFila <> "D")
    End Sub

    Private Sub btnModificarAcuerdo_Click(sender As Object, e As EventArgs) Handles btnModificarAcuerdo.Click
        ' Disabling the grid keeps the selection fixed on this agreement until it is confirmed or
        ' cancelled. dtp_Validating also uses the disabled state to skip this agreement in its
        ' overlap check.
        Cls.BancoCuentaAcuerdo.EstadoFila = "U"
        CargarAcuerdo()
        dgvAcuerdos.Enabled = False
        btnAgregarAcuerdo.Image = My.Resources.Resources.predeterminado
        ToolTip1.SetToolTip(btnAgregarAcuerdo, "Confirmar cambios")
    End Sub

    Private Sub btnQuitarAcuerdo_Click(sender As Object, e As EventArgs) Handles btnQuitarAcuerdo.Click
        If MessageBox.Show("¿Está seguro de que desea quitar el acuerdo?", "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            ' The agreement stays in the list flagged "D" rather than being removed. Only the grid
            ' rebind hides it.
            Cls.BancoCuentaAcuerdo.EstadoFila = "D"
            dgvAcuerdos.DataSource = Cls.BancoSucursalCuenta.lstBancoCuentaAcuerdo.FindAll(Function(x) x.EstadoFila <> "D")
        End If
    End Sub

    Private Function AcuerdoValido() As Boolean
        AcuerdoValido = True

        ' All checks share one CancelEventArgs, so a single failure leaves Cancel true. Every
        ' check still runs, so each bad field gets its own error icon.
        Dim val As New System.ComponentModel.CancelEventArgs
        txtMonto_Validating(txtMonto, val)
        txtMonto_Validating(txtTopeExcedente, val)
        txtInteres_Validating(txtInteres, val)
        txtInteres_Validating(txtInteresExcedente, val)
        dtp_Validating(dtpHasta, val)

        AcuerdoValido = Not val.Cancel
    End Function

    Private Sub txtMonto_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs)
        With CType(sender, TextBox)
            ' Both amounts must be numeric and non-zero. For example, "0" is numeric but Val gives
            ' 0, so it is refused, while "150" passes.
            If Not IsNumeric(.Text) OrElse Val(.Text) = 0 Then
                erpError.SetError(sender, "Indique el monto")
                e.Cancel = True
                Return
            End If
            erpError.SetError(sender, Nothing)
        End With
    End Sub

    Private Sub txtInteres_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs)
        With CType(sender, TextBox)
            ' Interest only has to be numeric, so 0 is accepted here, unlike the amounts.
            If Not IsNumeric(.Text) Then
                erpError.SetError(sender, "Indique el interés")
                e.Cancel = True
                Return
            End If
            erpError.SetError(sender, Nothing)
        End With
    End Sub

    Private Sub dtp_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs)
        'ver que esté dentro de rangos con todos los demás
        If dtpDesde.Value > dtpHasta.Value Then
            erpError.SetError(sender, "El rango de fechas no es válido")
            e.Cancel = True
            Return
        End If

        ' Finds the first other live agreement whose range touches the new one. Bounds are
        ' inclusive, so sharing a single day counts. For example, an existing 10–20 against a new
        ' 15–25 matches because its end, 20, lies within 15–25. The three tests cover an existing
        ' range ending inside, starting inside or spanning the new one. With the grid disabled,
        ' the agreement being edited is skipped so it is not compared with itself.
        Dim vr = Cls.BancoSucursalCuenta.lstBancoCuentaAcuerdo.Find(Function(x) (dgvAcuerdos.Enabled OrElse x IsNot Cls.BancoCuentaAcuerdo) _
                                                                       And x.EstadoFila <> "D" _
                                                                       And (
                                                                           (x.hasta >= dtpDesde.Value And x.hasta <= dtpHasta.Value) Or
                                                                           (x.desde <= dtpHasta.Value And x.desde >= dtpDesde.Value) Or
                                                                           (x.desde <= dtpDesde.Value And x.hasta >= dtpHasta.Value))
                            )

        If vr IsNot Nothing Then
            ' The error names the clashing agreement's dates and its ceiling amount in the current
            ' culture's currency format.
            erpError.SetError(sender, "El rango de fechas se superpone con el acuerdo de fechas: " & vr.desde.ToShortDateString & "-" & vr.hasta.ToShortDateString & " Monto: " & String.Format("{0:c}", vr.tope))
            e.Cancel = True
            Return
        End If

        erpError.SetError(sender, Nothing)
    End Sub

#End Region

End Class
