' Lets the user enter or edit the company's own cheque: bank account, amount, issue and due dates,
' number and payee. Each constructor stores the amount or a whole cheque in Cls.Cheque, and Load
' binds the accounts and copies that cheque into the controls. Choosing an account proposes a
' cheque number, and the Validating handlers block Aceptar until every field passes. On accept the
' fields are written back into Cls.Cheque, which is handed to the caller through Tag with
' DialogResult OK.
Option Compare Text

Imports modEntities
Imports modEstilos
Imports modFunciones

Public Class FrmCheque
    ''' <summary>
    ''' Holds the cheque being edited; both constructors fill it before Load, and btnAceptar writes
    ''' the final values into it.
    ''' </summary>
    Dim Cls As New ClsCheque

    Public Sub New(Optional ByVal importe As Decimal = 0, Optional ByVal habilitarImporte As Boolean = True, Optional clsVarSes As ClsVariablesSesion = Nothing)
        InitializeComponent()

        ' A passed session replaces the shared ClsVariablesSesion.Instancia, so it affects every
        ' reader of that instance, not just this form.
        If clsVarSes IsNot Nothing Then ClsVariablesSesion.Instancia = clsVarSes

        Cls.Cheque.importe = importe
        Me.txtImporte.Enabled = habilitarImporte
    End Sub

    Public Sub New(ByVal cheque As cheque, Optional ByVal habilitarImporte As Boolean = True, Optional clsVarSes As ClsVariablesSesion = Nothing)
        InitializeComponent()

        If clsVarSes IsNot Nothing Then ClsVariablesSesion.Instancia = clsVarSes

        ' The given cheque becomes Cls.Cheque, and btnAceptar later writes the edited fields into
        ' it.
        Cls.Cheque = cheque
        Me.txtImporte.Enabled = habilitarImporte
    End Sub

    Private Sub FrmCheque_Load(sender As Object, e As EventArgs) Handles Me.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)

        Me.Icon = FuncUtiles.Bytes2Icon(ClsVariablesSesion.Instancia.Sucursal.pic_icon)

        Me.Text = "Nuevo Cheque"

        With cbxCuenta
            .DisplayMember = "v_Descripcion"
            .ValueMember = "id"
            ' Lists only accounts of the session company whose baja equals 1/1/1900.
            .DataSource = ClsEnumerados.Instancia.lst_CuentasBancarias.Where(Function(cb) cb.baja = #1/1/1900# And cb.empresa_id = ClsVariablesSesion.Instancia.Empresa.id).ToList
        End With

        ' Runs after binding, so the stored account id can be matched against the listed accounts.
        CargarCheque()

        ' This runs after CargarCheque, so a date the cheque does not have yet opens on today.
        If Cls.Cheque.fecha_emision = #1/1/1900# Then Me.dtpEmision.Value = ClsMain.FechaHoy
        If Cls.Cheque.vencimiento = #1/1/1900# Then Me.dtpVencimiento.Value = ClsMain.FechaHoy

    End Sub

    Private Sub CargarCheque()
        With Cls.Cheque
            Me.txtImporte.Text = .importe
            Me.dtpEmision.Value = .fecha_emision
            Me.dtpVencimiento.Value = .vencimiento

            ' Selecting a stored account raises SelectedIndexChanged and proposes a number. With
            ' no stored account the handler is called directly, so the number field follows
            ' whatever account binding selected, or is cleared.
            If .banco_sucursal_cuenta_id > 0 Then
                Me.cbxCuenta.SelectedValue = .banco_sucursal_cuenta_id
            Else
                cbxCuenta_SelectedIndexChanged(Nothing, Nothing)
            End If

            ' Runs after the account step so that a saved non-blank number overwrites the proposed
            ' one; a blank number keeps the proposal.
            If .nro_cheque.Trim.Length > 0 Then Me.txtNroCheque.Text = .nro_cheque

            Me.txtPagueseA.Text = .paguese_a

        End With
    End Sub

    Private Sub txtImporte_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtImporte.KeyPress
        ' Each typed key is replaced by the character FuncUtiles.contDecimal returns.
        e.KeyChar = FuncUtiles.contDecimal(sender, e.KeyChar, False, 2)
    End Sub

    Private Sub cbxCombo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbxCuenta.Validating
        With CType(sender, ComboBox)
            If .Visible And .Enabled Then
                ' An empty selection does not count as greater than zero, so it fails. A hidden or
                ' disabled combo is never checked.
                If .SelectedValue > 0 Then
                    Me.erpError.SetError(sender, Nothing)
                Else
                    Me.erpError.SetError(sender, "Seleccione una cuenta")
                    e.Cancel = True
                End If
            End If
        End With
    End Sub

    Private Sub txtNroCheque_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtNroCheque.Validating
        If Me.txtNroCheque.Text.Trim.Length = 0 Then
            Me.erpError.SetError(sender, "Indique el número del cheque")
            e.Cancel = True
        Else
            Me.erpError.SetError(sender, Nothing)
        End If
    End Sub

    Private Sub dtpFechas_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dtpVencimiento.Validating, dtpEmision.Validating
        If Me.dtpVencimiento.Value < Me.dtpEmision.Value Then
            ' Flags the other picker. For example, leaving dtpVencimiento with a date before
            ' emission marks dtpEmision. A valid order clears both.
            Me.erpError.SetError(IIf(sender Is Me.dtpVencimiento, Me.dtpEmision, Me.dtpVencimiento), "El vencimiento debe ser posterior a la emisión")
            e.Cancel = True
        Else
            Me.erpError.SetError(Me.dtpVencimiento, Nothing)
            Me.erpError.SetError(Me.dtpEmision, Nothing)
        End If
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        ' ValidateChildren runs every Validating handler above; any cancel keeps the form open
        ' with nothing written.
        If Me.ValidateChildren Then
            With Cls.Cheque
                .pertenece = "PROPIO"
                ' Text that is not numeric is stored as 0.
                .importe = IIf(IsNumeric(Me.txtImporte.Text), Me.txtImporte.Text, 0)
                .fecha_emision = dtpEmision.Value
                .vencimiento = dtpVencimiento.Value
                .banco_sucursal_cuenta_id = Me.cbxCuenta.SelectedValue
                .nro_cheque = Me.txtNroCheque.Text
                .paguese_a = Me.txtPagueseA.Text
            End With

            ' Callers read the cheque from Tag once DialogResult is OK; pertenece is always set to
            ' "PROPIO".
            Me.Tag = Cls.Cheque
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub FrmCheque_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub txtImporte_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtImporte.Validating
        ' Rejects non-numeric text and amounts of zero or below, such as "0" or "-5".
        If Not IsNumeric(Me.txtImporte.Text) OrElse CDbl(Me.txtImporte.Text) <= 0 Then
            erpError.SetError(sender, "El importe debe ser mayor a cero.")
            e.Cancel = True
        Else
            erpError.SetError(sender, Nothing)
        End If
    End Sub

    Private Sub cbxCuenta_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxCuenta.SelectedIndexChanged
        If Me.cbxCuenta.SelectedItem IsNot Nothing Then
            Dim c As banco_sucursal_cuenta = Me.cbxCuenta.SelectedItem

            ' Whenever the account changes, the proposed number from cheque.ReturnLastNro replaces
            ' whatever the user had typed.
            Me.txtNroCheque.Text = cheque.ReturnLastNro(c.id)
        Else
            Me.txtNroCheque.Text = ""
        End If
    End Sub
End Class
