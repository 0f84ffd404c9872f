' Builds one supplier payment (pago_prov) from a payment form, date, amount and, for cheque forms,
' cheque details, and hands it back through Me.Tag with DialogResult OK. The first constructor
' starts a new payment and receives the amount of advances already chosen elsewhere; the second
' shows an existing payment, optionally read-only. Load binds the payment forms, replays a stored
' payment while cargandoPago is set, and for new payments may offer the supplier's advance
' balance. SeleccionarFormaPago reshapes the form for each payment type, and btnAceptar_Click
' validates and writes the controls back into Cls.PagoProv. Option Compare Text makes the =
' comparisons on tipo case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports modEntities
Imports modPermisos

Public Class DlgPagoProveedor

    ''' <summary>
    ''' Shared state for every handler: the supplier, the payment being edited (PagoProv) and the
    ''' list of supplier payment forms.
    ''' </summary>
    Dim Cls As New ClsPago
    Dim BSCheque As BindingSource

    ''' <summary>
    ''' Set only by the second constructor; Load then disables the panel's input controls and the
    ''' accept button.
    ''' </summary>
    Dim soloLec As Boolean = False
    ''' <summary>
    ''' True only while Load replays a stored payment, so SeleccionarFormaPago selects the stored
    ''' account and keeps the loaded dates instead of resetting them or opening the cheque picker.
    ''' </summary>
    Dim cargandoPago As Boolean = False
    ''' <summary>
    ''' Advance amount already used elsewhere, subtracted from the ledger balance: with a balance of
    ''' 1000 and 400 here, 600 remains available.
    ''' </summary>
    Dim AnticiposSeleccionados As Decimal

    ''' <summary>
    ''' A negative importe leaves the amount box empty; the new pago_prov is what Load's advance
    ''' offer tests through its id.
    ''' </summary>
    Sub New(ByVal importe As Decimal, Optional Prov As proveedor = Nothing, Optional anticipo As Decimal = 0)
        InitializeComponent()
        If importe >= 0 Then txtImporte.Text = importe

        Cls.Proveedor = Prov
        Cls.PagoProv = New pago_prov()
        AnticiposSeleccionados = anticipo
    End Sub

    'lectura directa (no edidición)
    Sub New(ByVal pagoProv As pago_prov, Optional Prov As proveedor = Nothing, Optional soloLectura As Boolean = False)
        InitializeComponent()

        Cls.Proveedor = Prov
        Cls.PagoProv = pagoProv
        soloLec = soloLectura
    End Sub

    Private Sub DlgPagoProveedor_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        modEstilos.ClsEstilo.AplicarEstilo(Me, modEntities.ClsVariablesSesion.Instancia)

        ' Default date for new payments; CargarPagoProv overwrites it with the stored date.
        dtpFecha.Value = ClsMain.FechaHora

        With cbxFormaPago
            .DisplayMember = "nombre"
            .ValueMember = "id"
            ' Binding the list can select its first item and so run SeleccionarFormaPago before
            ' any payment data is loaded.
            .DataSource = Cls.lstFormaPagoProv
        End With


        ' A stored payment already has a form. The flag must be raised before CargarPagoProv,
        ' because setting SelectedValue there runs the selection handler. The explicit call also
        ' lays out the form when the value did not change.
        If Cls.PagoProv.forma_pago_id > 0 Then
            cargandoPago = True
            CargarPagoProv()
            SeleccionarFormaPago(Nothing, Nothing)
            cargandoPago = False
        End If

        If soloLec Then
            ' Only direct children of pnlFondo are touched; labels stay enabled so they remain
            ' readable.
            For Each ctl In pnlFondo.Controls
                If Not TypeOf ctl Is Label Then ctl.enabled = False
            Next
            btnAceptar.Enabled = False
            Me.Text = "Detalle de Pago"
        End If

        'Si no es modificacion
        'Solo si el proveedor tiene una cuenta de anticipos y no presento alguna otra
        If Cls.PagoProv.id = 0 And ClsEnumerados.Instancia.Formas_Pago.Where(Function(f) f.aplicable.ToUpper = "PROVEEDOR" And f.tipo.ToUpper = "ANTICIPO").ToList.Count = 1 Then
            ' Despite its name, this holds the account id of that advance form, which is what the
            ' ledger query takes.
            Dim forma_pago_id As String = ClsEnumerados.Instancia.Formas_Pago.Where(Function(f) f.aplicable.ToUpper = "PROVEEDOR" And f.tipo.ToUpper = "ANTICIPO").ToList.First.Cuenta.id
            Dim sldProveedor As New List(Of libro_diario)
            ' Only the first returned row's v_Importe is used as the balance.
            sldProveedor = libro_diario.FillSaldosProvEnFechaCuentas(Cls.Proveedor, forma_pago_id)
            'Si el proveedor tiene saldos
            If sldProveedor.Count > 0 Then
                'Si el saldo es mayor al selecionado consultar si desea tomar el selecionado o el generado
                Dim saldoLibre As Decimal = sldProveedor.First.v_Importe - AnticiposSeleccionados
                If saldoLibre > 0 Then
                    ' The prompt appears only when the balance exceeds the advance already chosen.
                    ' For example, a balance of 1000 with 400 chosen gives 600 > 0, so it asks,
                    ' and the message and the amount use the remaining 600.
                    If MessageBox.Show("El proveedor tiene un saldo en anticipo por " & String.Format("{0:c}", saldoLibre) & Chr(13) & Chr(10) & "Desea tomarlo para el pago?", "Saldo en Anticipos", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
                        lblSaldo.Visible = True
                        lblSaldo.Text = String.Format("Saldo {0:c}", saldoLibre)
                        lblSaldo.Tag = saldoLibre
                        ' Changing the selection runs SeleccionarFormaPago, which clears lblSaldo
                        ' and recomputes it for ANTICIPO. Lines above still matter when the
                        ' advance form was already selected and no change event fires. The amount
                        ' is set afterwards so the handler cannot overwrite it.
                        cbxFormaPago.SelectedValue = ClsEnumerados.Instancia.Formas_Pago.Where(Function(f) f.aplicable.ToUpper.Contains("PROVEEDOR") And f.tipo.ToUpper.Contains("ANTICIPO")).ToList.First.id
                        txtImporte.Text = saldoLibre
                    End If

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies a stored payment into the controls; it expects Forma_pago to be loaded and, for
    ''' cheque types, ChequeMovimiento.Cheque to be present. Own and third-party cheques both reuse
    ''' CargarChequeTercero to show their data.
    ''' </summary>
    Private Sub CargarPagoProv()
        With Cls.PagoProv
            dtpFecha.Value = .fecha
            cbxFormaPago.SelectedValue = .forma_pago_id
            txtImporte.Text = .importe

            If .Forma_pago.tipo.Contains("CHEQUE") Then
                CargarChequeTercero()
                If .Forma_pago.tipo = "CHEQUE PROPIO" OrElse .Forma_pago.tipo = "E-CHEQ CHEQUE PROPIO" Then
                    lblBanco.Text = "Cuenta Bancaria:"
                    lblBancoNombre.Visible = False
                    cbxCuenta.Visible = True
                Else
                    lblBancoNombre.Visible = True
                    cbxCuenta.Visible = False
                End If
            End If

        End With

    End Sub

    Private Sub txtImporte_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtImporte.KeyPress
        ' The typed key is replaced by what contDecimal returns for this box, so that function
        ' decides which characters reach it.
        e.KeyChar = modFunciones.FuncUtiles.contDecimal(txtImporte, e.KeyChar, False, 2)
    End Sub

    ''' <summary>
    ''' Clearing the balance first means a balance from an earlier selection never survives a
    ''' change; only the ANTICIPO case sets it again.
    ''' </summary>
    Private Sub SeleccionarFormaPago(sender As Object, e As EventArgs) Handles cbxFormaPago.SelectedIndexChanged
        lblSaldo.Visible = False
        lblSaldo.Tag = Nothing
        With DirectCast(cbxFormaPago.SelectedItem, modEntities.forma_pago)
            Select Case .tipo.ToUpper
                Case "CHEQUE PROPIO"
                    GBCheque.Visible = True
                    GBCheque.Enabled = True
                    txtImporte.Enabled = True
                    ' 350 leaves room for the cheque group; the other cases shrink to 220 when it
                    ' is hidden.
                    Me.Height = 350
                    lblBanco.Text = "Cuenta Bancaria:"
                    lblBancoNombre.Visible = False
                    cbxCuenta.Visible = True

                    Me.cbxCuenta.DisplayMember = "v_CuentaBanco"
                    Me.cbxCuenta.ValueMember = "id"
                    ' Only bank accounts in the same currency as the chosen form are offered.
                    Me.cbxCuenta.DataSource = ClsEnumerados.Instancia.lst_CuentasBancarias.Where(Function(cb) cb.moneda_id = .moneda_id).ToList()

                    If cargandoPago Then
                        cbxCuenta.SelectedValue = Cls.PagoProv.ChequeMovimiento.Cheque.banco_sucursal_cuenta_id
                        Exit Select
                    End If
                    dtpEmision.Value = ClsMain.FechaHora
                    dtpVencimiento.Value = ClsMain.FechaHora

                ' Same handling as CHEQUE PROPIO; a change to one case must be copied here and to
                ' the matching tests in the validators and in Accept.
                Case "E-CHEQ CHEQUE PROPIO"
                    GBCheque.Visible = True
                    GBCheque.Enabled = True
                    txtImporte.Enabled = True
                    Me.Height = 350
                    lblBanco.Text = "Cuenta Bancaria:"
                    lblBancoNombre.Visible = False
                    cbxCuenta.Visible = True

                    Me.cbxCuenta.DisplayMember = "v_CuentaBanco"
                    Me.cbxCuenta.ValueMember = "id"
                    Me.cbxCuenta.DataSource = ClsEnumerados.Instancia.lst_CuentasBancarias.Where(Function(cb) cb.moneda_id = .moneda_id).ToList()

                    If cargandoPago Then
                        cbxCuenta.SelectedValue = Cls.PagoProv.ChequeMovimiento.Cheque.banco_sucursal_cuenta_id
                        Exit Select
                    End If
                    dtpEmision.Value = ClsMain.FechaHora
                    dtpVencimiento.Value = ClsMain.FechaHora

                ' A third-party cheque comes from an existing cheque picked in DlgCheque, so the
                ' cheque group and the amount are locked to its data.
                Case "CHEQUE TERCERO"

                    GBCheque.Visible = True
                    GBCheque.Enabled = False
                    txtImporte.Enabled = False
                    Me.Height = 350
                    lblBanco.Text = "Banco:"
                    lblBancoNombre.Visible = True
                    cbxCuenta.Visible = False

                    'carga de datos
                    If cargandoPago Then Exit Select
                    Dim frmCheque As Form = ClsPermisos.loadForm(New DlgCheque(New List(Of cheque)), True)
                    If frmCheque.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                        ' The picked cheque is returned in the picker's Tag and marked "U";
                        ' ChequeMovimiento must already exist, since it is not created here.
                        Cls.PagoProv.ChequeMovimiento.Cheque = DirectCast(frmCheque.Tag, modEntities.cheque)
                        Cls.PagoProv.ChequeMovimiento.Cheque.EstadoFila = "U"
                        CargarChequeTercero()
                    Else
                        ' Cancelling the picker reverts to the first form, which runs this handler
                        ' again, and drops any cheque.
                        cbxFormaPago.SelectedIndex = 0
                        Cls.PagoProv.ChequeMovimiento.Cheque = Nothing

                    End If

                Case "E-CHEQ CHEQUE TERCERO"

                    GBCheque.Visible = True
                    GBCheque.Enabled = False
                    txtImporte.Enabled = False
                    Me.Height = 350
                    lblBanco.Text = "Banco:"
                    lblBancoNombre.Visible = True
                    cbxCuenta.Visible = False

                    'carga de datos
                    If cargandoPago Then Exit Select
                    Dim frmCheque As Form = ClsPermisos.loadForm(New DlgCheque(New List(Of cheque)), True)
                    If frmCheque.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                        Cls.PagoProv.ChequeMovimiento.Cheque = DirectCast(frmCheque.Tag, modEntities.cheque)
                        Cls.PagoProv.ChequeMovimiento.Cheque.EstadoFila = "U"
                        CargarChequeTercero()
                    Else
                        cbxFormaPago.SelectedIndex = 0
                        Cls.PagoProv.ChequeMovimiento.Cheque = Nothing

                    End If

                ' The available advance is the first ledger row minus AnticiposSeleccionados,
                ' shown in lblSaldo and kept in its Tag for Accept.
                Case "ANTICIPO"
                    GBCheque.Visible = False
                    txtImporte.Enabled = True
                    Me.Height = 220
                    If Cls.PagoProv.ChequeMovimiento IsNot Nothing Then Cls.PagoProv.ChequeMovimiento.Cheque = Nothing
                    'Buscar saldos en la cuenta
                    Dim forma_pago_id As String = DirectCast(cbxFormaPago.SelectedItem, modEntities.forma_pago).cuenta_id
                    Dim sldProveedor As New List(Of libro_diario)
                    sldProveedor = libro_diario.FillSaldosProvEnFechaCuentas(Cls.Proveedor, forma_pago_id)
                    'Si el proveedor tiene saldos
                    If sldProveedor.Count > 0 Then
                        lblSaldo.Visible = True
                        lblSaldo.Text = String.Format("Saldo {0:c}", sldProveedor.First.v_Importe - AnticiposSeleccionados)
                        lblSaldo.Tag = sldProveedor.First.v_Importe - AnticiposSeleccionados
                    Else
                        ' With no rows the Tag stays Nothing, which Accept treats as a zero
                        ' balance, so any amount above zero is refused.
                        MessageBox.Show("El proveedor no tiene anticipos", "Atencion", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                ' Any other form clears the movement's cheque so a cheque picked earlier is not
                ' saved with it.
                Case Else
                    If Cls.PagoProv.ChequeMovimiento IsNot Nothing Then Cls.PagoProv.ChequeMovimiento.Cheque = Nothing
                    GBCheque.Visible = False
                    txtImporte.Enabled = True
                    Me.Height = 220
                    txtImporte.Enabled = True
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Shows the cheque currently attached to the payment, whether picked from DlgCheque or loaded
    ''' from a stored payment.
    ''' </summary>
    Private Sub CargarChequeTercero()
        With Cls.PagoProv.ChequeMovimiento.Cheque
            dtpEmision.Value = .fecha_emision
            dtpVencimiento.Value = .vencimiento
            txtNroCheque.Text = .nro_cheque
            txtImporte.Text = .importe
            lblBancoNombre.Text = .banco
        End With
    End Sub

    ''' <summary>
    ''' Runs on leaving the box and from ValidateChildren; a bank account is required only for the
    ''' two own-cheque types.
    ''' </summary>
    Private Sub cbxCuenta_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbxCuenta.Validating
        If (cbxFormaPago.SelectedItem.tipo.ToUpper = "CHEQUE PROPIO" OrElse cbxFormaPago.SelectedItem.tipo.ToUpper() = "E-CHEQ CHEQUE PROPIO") And cbxCuenta.SelectedValue = 0 Then
            erpError.SetError(cbxCuenta, "Indique una cuenta bancaria")
            e.Cancel = True
        Else
            erpError.SetError(cbxCuenta, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' A cheque number is required only for own cheques; third-party cheques bring their own
    ''' number.
    ''' </summary>
    Private Sub txtNroCheque_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtNroCheque.Validating
        If (cbxFormaPago.SelectedItem.tipo.ToUpper = "CHEQUE PROPIO" OrElse cbxFormaPago.SelectedItem.tipo.ToUpper() = "E-CHEQ CHEQUE PROPIO") And (txtNroCheque.Text = "") Then
            erpError.SetError(txtNroCheque, "Indique el número de cheque")
            e.Cancel = True
        Else
            erpError.SetError(txtNroCheque, Nothing)
        End If
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As System.EventArgs) Handles btnAceptar.Click
        ' ValidateChildren runs both validators; any cancelled one keeps the dialog open with its
        ' error icon.
        If ValidateChildren Then
            Try
                ' Checked before anything is written: a balance of 600 with 700 typed gives 600 <
                ' 700, so it refuses. A non-numeric amount falls back to the stored importe, and a
                ' missing balance counts as 0.
                If DirectCast(cbxFormaPago.SelectedItem, modEntities.forma_pago).tipo.ToUpper = "ANTICIPO" AndAlso If(IsNumeric(lblSaldo.Tag), CDec(lblSaldo.Tag), 0D) < If(IsNumeric(txtImporte.Text), CDec(txtImporte.Text), Cls.PagoProv.importe) Then
                    MessageBox.Show("El importe no puede ser superior al Anticipo", "Atencion", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    Exit Sub
                End If
                With Cls.PagoProv
                    .Forma_pago = cbxFormaPago.SelectedItem
                    .forma_pago_id = .Forma_pago.id
                    ' Every accept marks the payment "N", including edits of a stored one.
                    .EstadoFila = "N"

                    ' A non-numeric amount keeps the previous importe instead of failing.
                    If IsNumeric(txtImporte.Text) Then
                        .importe = txtImporte.Text
                    End If

                    .fecha = dtpFecha.Value

                    If (.Forma_pago.tipo.ToUpper = "CHEQUE PROPIO" OrElse .Forma_pago.tipo.ToUpper = "E-CHEQ CHEQUE PROPIO") Then
                        ' Each accept replaces the cheque with a new one built only from the
                        ' controls and marked PROPIO.
                        .ChequeMovimiento.Cheque = New cheque()
                        With .ChequeMovimiento.Cheque
                            .Banco_Sucursal_Cuenta = cbxCuenta.SelectedItem
                            .banco_sucursal_cuenta_id = .Banco_Sucursal_Cuenta.id
                            ' Requires the selected account to carry its branch and bank; a
                            ' missing link throws and the Catch below shows the message.
                            .banco = .Banco_Sucursal_Cuenta.Banco_sucursal.Banco.nombre
                            .fecha_emision = dtpEmision.Value
                            .vencimiento = dtpVencimiento.Value
                            .nro_cheque = txtNroCheque.Text
                            .pertenece = "PROPIO"

                            If IsNumeric(txtImporte.Text) Then
                                .importe = txtImporte.Text
                            End If

                            .EstadoFila = "N"
                        End With
                    ElseIf (.Forma_pago.tipo.ToUpper = "CHEQUE TERCERO" OrElse .Forma_pago.tipo.ToUpper = "E-CHEQ CHEQUE TERCERO") Then
                        'ok
                    ElseIf .Forma_pago.tipo.ToUpper = "ANTICIPO" Then
                        If IsNumeric(lblSaldo.Tag) Then
                            ' The amount was already checked against lblSaldo.Tag before any
                            ' field was written, with no balance counting as zero; this repeats
                            ' that check.
                            If CDec(lblSaldo.Tag) < .importe Then
                                MessageBox.Show("El importe no puede ser superior al Anticipo", "Atencion", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                                Exit Sub
                            End If
                        End If
                    End If
                End With

                ' Callers read the finished payment from Tag after an OK result.
                Me.Tag = Cls.PagoProv

                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()

            Catch ex As Exception
                ' The dialog stays open, and fields already written into PagoProv keep their new
                ' values.
                MessageBox.Show(ex.Message)
            End Try
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' Cancel does not undo cheque changes the selection handler already made on PagoProv.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
