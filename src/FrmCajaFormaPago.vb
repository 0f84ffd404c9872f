Imports modEntities
Imports modEstilos

''' <summary>
''' The count of an amount of a register movement by denomination of its currency. Aceptar keeps
''' the count in the movement (vLstDenominaciones) and sets its importe to the counted total; with
''' soloLectura the count is only shown.
''' </summary>
Public Class FrmCajaFormaPago
    Inherits Form

    ''' <summary>
    ''' The form is built in code. WithEvents lets the Handles clauses below attach to these
    ''' controls.
    ''' </summary>
    Friend WithEvents dgvDenominaciones As New DataGridView
    Friend lblImporte As New Label With {.AutoSize = True, .Margin = New Padding(3, 8, 15, 0)}
    Friend lblTotal As New Label With {.AutoSize = True, .Margin = New Padding(3, 8, 15, 0)}
    Friend lblDiferencia As New Label With {.AutoSize = True, .Margin = New Padding(3, 8, 15, 0)}
    Friend WithEvents btnAceptar As New Button With {.Text = "Aceptar", .Width = 90}
    ''' <summary>
    ''' The Cancel DialogResult closes the form without a handler, and Escape triggers it through
    ''' CancelButton.
    ''' </summary>
    Friend WithEvents btnCancelar As New Button With {.Text = "Cancelar", .Width = 90, .DialogResult = DialogResult.Cancel}

    Private ReadOnly cfp As caja_forma_pago
    ''' <summary>
    ''' This is the amount expected. It is only compared with the counted total and is never changed
    ''' here.
    ''' </summary>
    Private ReadOnly importe As Decimal
    Private ReadOnly soloLectura As Boolean
    Private ReadOnly denominaciones As npJsonMonedaDenominaciones

    Public Sub New(cfp As caja_forma_pago, importe As Decimal, soloLectura As Boolean)
        Me.cfp = cfp
        Me.importe = importe
        Me.soloLectura = soloLectura

        ' The currency's denominations, with the counts already kept in the movement.
        denominaciones = cfp.FormaPago.Moneda.v_Base_o_Moneda.vLstDenominaciones
        For Each d In denominaciones.lstDenominacion
            ' Counts are matched by valor. A kept count whose value is no longer a denomination of
            ' the currency is not shown.
            Dim previa = cfp.vLstDenominaciones.lstDenominacion.Find(Function(x) x.valor = d.valor)
            If previa IsNot Nothing Then d.cantidad = previa.cantidad
        Next

        Text = "Detalle de " & cfp.vFormaPago
        Size = New Size(420, 460)
        StartPosition = FormStartPosition.CenterParent
        AcceptButton = btnAceptar
        CancelButton = btnCancelar
        With dgvDenominaciones
            .Dock = DockStyle.Fill
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .RowHeadersVisible = False
            .AutoGenerateColumns = False
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .Columns.Add(New DataGridViewTextBoxColumn With {.Name = "colValor", .HeaderText = "Denominación", .DataPropertyName = "valor", .ReadOnly = True})
            ' Only the quantity can be edited, and not even that when the form is read-only.
            .Columns.Add(New DataGridViewTextBoxColumn With {.Name = "colCantidad", .HeaderText = "Cantidad", .DataPropertyName = "cantidad", .ReadOnly = soloLectura})
            .Columns.Add(New DataGridViewTextBoxColumn With {.Name = "colSubtotal", .HeaderText = "Subtotal", .DataPropertyName = "v_Subtotal", .ReadOnly = True})
            .Columns("colValor").DefaultCellStyle.Format = "N2"
            .Columns("colSubtotal").DefaultCellStyle.Format = "N2"
        End With
        Dim abajo As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 70, .FlowDirection = FlowDirection.LeftToRight, .Padding = New Padding(4)}
        abajo.Controls.AddRange({lblImporte, lblTotal, lblDiferencia})
        ' The break sends the buttons to a second row, under the three labels.
        abajo.SetFlowBreak(lblDiferencia, True)
        abajo.Controls.AddRange({btnAceptar, btnCancelar})
        ' In read-only mode Aceptar is hidden, so cfp is never changed, and Cancelar becomes
        ' Cerrar.
        btnAceptar.Visible = Not soloLectura
        btnCancelar.Text = If(soloLectura, "Cerrar", "Cancelar")
        Controls.AddRange({dgvDenominaciones, abajo})
    End Sub

    Private Sub FrmCajaFormaPago_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        dgvDenominaciones.DataSource = New BindingSource With {.DataSource = denominaciones.lstDenominacion}
        MostrarTotales()
    End Sub

    Private ReadOnly Property Total As Decimal
        Get
            ' This is the sum of the row subtotals. For example, subtotals of 300 and 40 give 340.
            Return denominaciones.lstDenominacion.Sum(Function(d) d.v_Subtotal)
        End Get
    End Property

    Private Sub MostrarTotales()
        lblImporte.Text = "Importe: " & importe.ToString("N2")
        lblTotal.Text = "Contado: " & Total.ToString("N2")
        ' Diferencia is the counted total minus importe. With importe 350 and 340 counted, it
        ' shows -10.00 in red. It is green only on an exact match.
        lblDiferencia.Text = "Diferencia: " & (Total - importe).ToString("N2")
        lblDiferencia.ForeColor = If(Total = importe, Color.Green, Color.Red)
    End Sub

    Private Sub dgvDenominaciones_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgvDenominaciones.CellValidating
        ' Only the quantity column is checked, and nothing is checked in read-only mode.
        If soloLectura OrElse e.ColumnIndex <> dgvDenominaciones.Columns("colCantidad").Index Then Return
        Dim n As Integer
        ' The row's earlier error is cleared before the new value is checked.
        dgvDenominaciones.Rows(e.RowIndex).ErrorText = ""
        ' Empty text, decimals and negative numbers are all refused. Cancel keeps the editor open
        ' until the value is corrected or the edit is escaped.
        If Not Integer.TryParse(CStr(e.FormattedValue), n) OrElse n < 0 Then
            dgvDenominaciones.Rows(e.RowIndex).ErrorText = "La cantidad debe ser un número entero mayor o igual a cero."
            e.Cancel = True
        End If
    End Sub

    Private Sub dgvDenominaciones_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDenominaciones.CellEndEdit
        ' The row is repainted so its v_Subtotal shows the committed quantity.
        dgvDenominaciones.InvalidateRow(e.RowIndex)
        MostrarTotales()
    End Sub

    Private Sub dgvDenominaciones_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgvDenominaciones.DataError
        ' Cancelling the event hides the grid's default error dialog for values that do not
        ' convert.
        e.Cancel = True
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        ' Validate commits a pending cell edit and runs CellValidating. A refused value stops
        ' Aceptar here.
        If Not Validate() Then Return
        ' Only the denominations counted are kept.
        Dim contadas As New npJsonMonedaDenominaciones
        ' Denominations with a count of zero are not kept.
        contadas.lstDenominacion.AddRange(denominaciones.lstDenominacion.Where(Function(d) d.cantidad > 0))
        cfp.vLstDenominaciones = contadas
        ' importe takes the counted total even when it differs from the amount expected; the
        ' difference is only shown, not enforced.
        cfp.importe = Total
        DialogResult = DialogResult.OK
    End Sub
End Class
