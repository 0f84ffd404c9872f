' Dialog for entering or editing a third-party cheque held in a ClsCheque. Given an existing
' cheque, the form marks it "U", loads its fields and locks the amount; otherwise both dates
' default to today. Validating handlers on the number, amount and date fields block leaving a bad
' field and show the error beside it. Accept runs every validator, copies the fields back, saves
' inside a transaction and returns the cheque through Tag with DialogResult OK. Text comparison
' makes string checks such as EstadoFila = "U" case-insensitive.
Option Compare Text
Imports modTarjeta
Imports modEntities
Imports modFunciones
Imports System.ComponentModel
Imports Telerik.WinControls.UI
Imports System.Drawing.Imaging
Imports modEstilos

Public Class FrmChequeTerecero
    Private Cls As New ClsCheque
    Sub New(ByVal CH As cheque, ByVal clsVarSes As ClsVariablesSesion)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' Flagging the row "U" is what makes Load switch to edit mode.
        Cls.Cheque = CH
        Cls.Cheque.EstadoFila = "U"
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub
    Sub New(ByVal clsVarSes As ClsVariablesSesion)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
    End Sub
    Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
    End Sub
    Private Sub FrmChequeTereceroTerecero_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        Me.Icon = Bytes2Icon(ClsVariablesSesion.Instancia.Sucursal.pic_icon)
        Me.Text = "Nuevo Cheque"
        ' Loading runs before the mode check, so in new mode the cheque's dates are then replaced
        ' by today.
        CargarCheque()
        If Cls.Cheque.EstadoFila = "U" Then
            txtImporte.Enabled = False
            Me.Text = "Modificar Cheque " & Cls.Cheque.nro_cheque

        Else
            dtpEmision.Value = ClsMain.FechaHoy
            dtpVencimiento.Value = ClsMain.FechaHoy
        End If

    End Sub
    Private Sub CargarCheque()
        With Cls.Cheque
            txtImporte.Text = .importe
            dtpEmision.Value = .fecha_emision
            dtpVencimiento.Value = .vencimiento
            txtNroCheque.Text = .nro_cheque
            txtPagueseA.Text = .paguese_a
            txtBanco.Text = .banco
            txtTitular.Text = .titular_cuenta
            chkECheq.Checked = .e_cheq
        End With
    End Sub
    Private Sub txtImporte_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtImporte.KeyPress
        ' The character returned by contDecimal replaces the one typed, so the filter decides what
        ' reaches the box.
        e.KeyChar = contDecimal(sender, e.KeyChar, False, 2)
    End Sub
    ''' <summary>
    ''' Hidden or disabled combos are not checked; a visible, enabled one needs a selected value
    ''' above zero.
    ''' </summary>
    Private Sub cbxCombo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        With DirectCast(sender, ComboBox)
            If .Visible And .Enabled Then
                If .SelectedValue > 0 Then
                    erpError.SetError(sender, Nothing)
                Else
                    erpError.SetError(sender, "Seleccione una cuenta")
                    e.Cancel = True
                End If
            End If
        End With
    End Sub
    Private Sub txtNroCheque_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtNroCheque.Validating
        If txtNroCheque.Text.Trim.Length = 0 Then
            erpError.SetError(sender, "Indique el número del cheque")
            e.Cancel = True
        Else
            erpError.SetError(sender, Nothing)
        End If
    End Sub
    Private Sub dtpFechas_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dtpVencimiento.Validating, dtpEmision.Validating
        If dtpVencimiento.Value < dtpEmision.Value Then
            ' The error goes on the other picker: validating the due date flags the issue date,
            ' and the reverse. Equal dates pass.
            erpError.SetError(IIf(sender Is dtpVencimiento, dtpEmision, dtpVencimiento), "El vencimiento debe ser posterior a la emisión")
            e.Cancel = True
        Else
            erpError.SetError(dtpVencimiento, Nothing)
            erpError.SetError(dtpEmision, Nothing)
        End If
    End Sub
    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' ValidateChildren fires each Validating handler; if any sets Cancel it returns False and
        ' nothing is saved.
        If ValidateChildren() Then
            With Cls.Cheque
                ' In edit mode the amount box is disabled, so the amount loaded from the cheque is
                ' written back.
                .importe = IIf(IsNumeric(txtImporte.Text), txtImporte.Text, 0)
                .fecha_emision = dtpEmision.Value
                .vencimiento = dtpVencimiento.Value
                .nro_cheque = txtNroCheque.Text
                .paguese_a = txtPagueseA.Text
                .pertenece = "TERCERO"
                .titular_cuenta = txtTitular.Text
                .banco = txtBanco.Text
                .e_cheq = chkECheq.Checked
                ' The save runs inside a transaction: commit on success, or roll back on any
                ' exception, show the message and leave the form open.
                Cls.IniciarTrn()
                Try

                    Cls.PreservarCheque()

                    Cls.gettrn.Commit()
                Catch ex As Exception
                    Cls.gettrn.Rollback()
                    MessageBox.Show(ex.Message)
                    Exit Sub
                End Try

                ' The caller reads the saved cheque from Tag once DialogResult is OK.
                Me.Tag = Cls.Cheque
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End With
        End If
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub FrmChequeTereceroTerecero_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape closes the form without saving.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    Private Sub txtImporte_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtImporte.Validating
        ' OrElse makes sure the numeric comparison runs only on numeric text, so "abc" fails
        ' before any conversion, "0" and "-5" are rejected and "12" passes.
        If Not IsNumeric(txtImporte.Text) OrElse txtImporte.Text <= 0 Then
            erpError.SetError(sender, "El importe debe ser mayor a cero.")
            e.Cancel = True
        Else
            erpError.SetError(sender, Nothing)
        End If
    End Sub
End Class
