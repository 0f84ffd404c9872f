' Records the banknotes that make up an amount in one currency. Each note is entered by
' denomination and serial number, added to a bound list, and checked against the expected amount.
' The add, modify and cancel handlers share the current note in cls.Billete and the modificando
' flag: Modify takes a note out of the list, and then Add or Cancel puts a note back. The OK
' button closes the dialog only when the notes sum exactly to the amount, and it returns the list
' in Tag. Option Compare Text makes the serial-number comparisons ignore case.
Option Compare Text

Imports modEntities
Imports modEntities.ClsVariablesSesion
Imports modFunciones
Imports system.ComponentModel
Imports System.Windows.Forms
Imports System.Linq
Imports modEstilos.ClsEstilo

Public Class FrmBilletes
    ''' <summary>
    ''' Holds the working list, the note being edited, the currency and the suggestion sources that
    ''' every handler reads or changes.
    ''' </summary>
    Private cls As New ClsBilletes
    Private bgsBilletes As New BindingSource
    ''' <summary>
    ''' Stays True from Modify until Add or Cancel, and tells Cancel to put the removed note back.
    ''' </summary>
    Private modificando As Boolean = False

    ''' <summary>
    ''' The expected amount. The constructor only copies its ByRef argument and never assigns it, so
    ''' the caller reads the final value, which may change through btnHabilitarImporte, from this
    ''' field.
    ''' </summary>
    Public importe As Decimal
    ''' <summary>
    ''' Recomputed only by dgvBilletes_DataBindingComplete, so it is stale until that handler runs.
    ''' </summary>
    Private total As Decimal
    Private sugerir As Boolean
    Private permitirCambioImporte As Boolean = False

#Region "Inicialización"
    Public Sub New(ByVal moneda As moneda, ByRef importe As Decimal, Optional ByVal lst_billetes As List(Of billete) = Nothing, Optional ByVal sugerirBilletes As Boolean = False, Optional clsVarSes As ClsVariablesSesion = Nothing, Optional ByVal permitirCambioDeImporte As Boolean = False)
        InitializeComponent()
        ' Only a supplied session replaces the shared Instancia, which Load uses for styling.
        If clsVarSes IsNot Nothing Then ClsVariablesSesion.Instancia = clsVarSes
        If lst_billetes IsNot Nothing Then
            For Each b As billete In lst_billetes
                ' Each given note is added as its Clone rather than as the caller's object.
                cls.lstBillete.Add(b.Clone)
            Next
        End If
        ' A currency with moneda_base_id above 0 is replaced by its base currency, so notes are
        ' recorded against the base.
        cls.Moneda = CType(IIf(moneda.moneda_base_id > 0, moneda.Moneda_Base, moneda), moneda)
        Me.importe = importe
        sugerir = sugerirBilletes
        permitirCambioImporte = permitirCambioDeImporte
    End Sub

    Private Sub FrmBilletes_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        AplicarEstilo(Me, Instancia)
        btnHabilitarImporte.Image = My.Resources.Resources.lock

        dgvBilletes.AutoGenerateColumns = False
        bgsBilletes.DataSource = cls.lstBillete
        dgvBilletes.DataSource = bgsBilletes
        gbxBillete.Text = "Billetes (" & cls.Moneda.nombre & ")"
        lklBuscarBilletes.Visible = sugerir
        LimpiarBillete()
        txtDenominacion.AutoCompleteCustomSource = cls.DenominacionesPosibles
        If Not permitirCambioImporte Then
            btnHabilitarImporte.Visible = False
            ' With the lock button hidden, the difference label is widened to reach the button's
            ' right edge.
            lblDiferencia.Width += (btnHabilitarImporte.Right - lblDiferencia.Right)
        Else
            btnHabilitarImporte.Visible = True
        End If
    End Sub
#End Region

#Region "Funciones"
    Private Sub LimpiarBillete()
        cls.Billete = Nothing
        txtNroSerie.Text = ""
        txtDenominacion.Text = ""
        txtDenominacion.Select()
    End Sub

    Private Sub CargarBillete()
        With cls.Billete
            txtNroSerie.Text = .nro_serie
            txtDenominacion.Text = .denominacion
            txtDenominacion.Select()
        End With
    End Sub
#End Region

#Region "Events"
    Private Sub dgvBilletes_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvBilletes.DataBindingComplete
        gbxBillete.Text = " Billetes (" & cls.Moneda.nombre & ")"
        lblCantidad.Text = "Cantidad: " & bgsBilletes.Count.ToString
        ' An empty list sums to 0. For example, with importe 500 and notes of 200 and 200, total
        ' is 400 and Diferencia shows 100 in red.
        total = cls.lstBillete.Sum(Function(x) x.denominacion)
        lblTotal.Text = "Total: " & total.ToString
        lblDiferencia.Text = "Diferencia: " & Str(importe - total)

        If importe - total = 0 Then
            lblDiferencia.ForeColor = Color.ForestGreen
            ' The error is cleared here only when the amounts match. Only the OK button sets it.
            ErrorProvider1.SetError(lblDiferencia, vbNullString)
        Else
            lblDiferencia.ForeColor = Color.Red
        End If
    End Sub

    Private Sub cmsBillete_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsBillete.Opening
        ' Position is -1 when the list is empty, which disables the menu.
        cmsBillete.Enabled = bgsBilletes.Position > -1
    End Sub

    Private Sub txtNroSerie_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNroSerie.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            btnAgregarBill_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub btnAgregarBill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAgregarBill.Click
        ' This runs txt_Validating on both boxes, so an empty or "0" entry stops the add.
        If Me.ValidateChildren Then
            ' A note from the possible list that matches both denomination and serial supplies its
            ' data. If the found note has id 0, it takes its serial, denomination and currency
            ' from the inputs.
            cls.Billete = cls.lstBilletesPosibles.Find(Function(x) x.denominacion = txtDenominacion.Text And x.nro_serie = txtNroSerie.Text)
            If cls.Billete.id = 0 Then
                With cls.Billete
                    .nro_serie = txtNroSerie.Text
                    .denominacion = CInt(txtDenominacion.Text)
                    .Moneda = cls.Moneda
                    .moneda_id = cls.Moneda.id
                End With
            End If

            cls.lstBillete.Add(cls.Billete.Clone)
            ' This must be cleared before calling Cancel. Otherwise Cancel would add the original
            ' note back, next to its edited clone.
            modificando = False
            btnCancelarBill_Click(Nothing, Nothing)
            bgsBilletes.ResetBindings(False)
            ' Recomputes the count, total and difference right away.
            dgvBilletes_DataBindingComplete(Nothing, Nothing)
        End If
    End Sub

    Private Sub btnCancelarBill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelarBill.Click
        If modificando AndAlso cls.Billete IsNot Nothing Then
            cls.lstBillete.Add(cls.Billete)
            bgsBilletes.ResetBindings(False)
        End If
        LimpiarBillete()
        modificando = False
        dgvBilletes.Enabled = True
    End Sub

    Private Sub btnModificarBill_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnModificarBill.Click
        If bgsBilletes.Position > -1 Then
            cls.Billete = Nothing
            ' The note is taken out of the list while it is edited. Add puts the edited values
            ' back, and cancelling puts the original note back.
            cls.Billete = bgsBilletes(bgsBilletes.Position)
            cls.lstBillete.Remove(cls.Billete)
            bgsBilletes.ResetBindings(False)
            ' The disabled grid stops another row being picked mid-edit, and it also makes
            ' btnCancelar ignore clicks.
            dgvBilletes.Enabled = False
            modificando = True
            CargarBillete()
        End If
    End Sub

    Private Sub btnQuitarBill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuitarBill.Click
        Try
            ' With no row selected, the indexer at Position -1 throws, and the empty Catch leaves
            ' the list unchanged.
            cls.lstBillete.Remove(bgsBilletes(bgsBilletes.Position))
            bgsBilletes.ResetBindings(False)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lklBuscarBilletes_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lklBuscarBilletes.LinkClicked
        ' The search dialog receives the amount still missing (importe - total) and the current
        ' list. Its Tag returns the notes to append.
        Dim dlg As New DlgBilletes(Instancia, importe - total, cls.Moneda, cls.lstBillete)
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            cls.lstBillete.AddRange(dlg.Tag)
            btnCancelarBill_Click(Nothing, Nothing)
            bgsBilletes.ResetBindings(False)
        End If
    End Sub

    Private Sub txtDenominacion_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtDenominacion.KeyPress
        ' contDecimal receives each typed key with the arguments True and 2, and the character it
        ' returns replaces the key.
        e.KeyChar = contDecimal(txtDenominacion, e.KeyChar, True, 2)
    End Sub

    Private Sub txt_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtNroSerie.Validating, txtDenominacion.Validating
        ' Both boxes reject an empty entry and the literal "0".
        If CType(sender, TextBox).TextLength = 0 Or CType(sender, TextBox).Text = "0" Then
            ErrorProvider1.SetError(sender, "Indique el valor")
            e.Cancel = True
        Else
            ErrorProvider1.SetError(sender, vbNullString)
        End If
    End Sub

    Private Sub btnHabilitarImporte_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHabilitarImporte.Click
        If permitirCambioImporte Then
            ' Making the amount equal to the current total zeroes the difference, so OK can then
            ' succeed.
            importe = total
            dgvBilletes_DataBindingComplete(Nothing, Nothing)
            btnHabilitarImporte.Image = My.Resources.Resources.lock_open
        End If
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' Under Mono the grid does not raise DataBindingComplete on ResetBindings: the totals are read again here.
        dgvBilletes_DataBindingComplete(Nothing, Nothing)
        ' The dialog stays open with an error until the notes match the amount.
        If importe - total <> 0 Then
            ErrorProvider1.SetError(lblDiferencia, "Los billetes indicados no coinciden con el importe.")
            Exit Sub
        End If
        ' Tag carries the working list itself.
        Me.Tag = cls.lstBillete
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' Closing is ignored while a note is being modified.
        If dgvBilletes.Enabled Then Me.Close()
    End Sub

    ''' <summary>
    ''' ppioNroSerie keeps the first three characters of the serial last used to load suggestions.
    ''' buscarSeries marks that the suggestion source must be rebuilt.
    ''' </summary>
    Private ppioNroSerie As String = ""
    Private buscarSeries As Boolean = True
    Private Sub txtNroSerie_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNroSerie.TextChanged
        ' Suggestions need sugerir and a denomination, because both filter the possible serials.
        If sugerir And txtDenominacion.TextLength > 0 Then
            ' Below three characters the suggestions are cleared once, and buscarSeries forces a
            ' reload when the prefix is reached again.
            If txtNroSerie.TextLength < 3 Then
                If Not buscarSeries Then
                    Dim mtch As New AutoCompleteStringCollection
                    txtNroSerie.AutoCompleteCustomSource = mtch
                    buscarSeries = True
                End If
            Else
                ' For example, typing AB1234 loads suggestions at AB1, keeps them through AB1234,
                ' and reloads only if the first three characters change.
                If txtNroSerie.Text.Substring(0, 3) <> ppioNroSerie Then
                    ppioNroSerie = txtNroSerie.Text.Substring(0, 3)
                    buscarSeries = True
                End If

                If buscarSeries Then
                    ' The denomination text is converted with CInt to select the serials of that
                    ' value starting with the prefix.
                    txtNroSerie.AutoCompleteCustomSource = cls.BilletesPosibles(CInt(txtDenominacion.Text), ppioNroSerie)
                    buscarSeries = False
                End If
            End If
        End If
    End Sub
#End Region
End Class
