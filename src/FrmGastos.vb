Imports modEntities
Imports modEstilos
Imports modFunciones

''' <summary>
''' Entry of a supplier's expense with its lines. Aceptar saves it through ClsGastos.PersistirGasto
''' in one transaction and returns the saved gasto in Tag. conciliado False enters a test expense
''' (PRUEBA), kept out of the reconciled books.
''' </summary>
Public Class FrmGastos
    ''' <summary>
    ''' Cls holds the supplier, the Gasto being entered and the transaction used by Aceptar.
    ''' </summary>
    Private Cls As New ClsGastos
    Private bgsLineas As New BindingSource

    Public Sub New(prov As proveedor, conciliado As Boolean)
        InitializeComponent()
        Cls.Proveedor = prov
        Cls.Gasto.proveedor_id = prov.id
        ' Both the id and the object are set, so code that reads either one finds the supplier.
        Cls.Gasto.Proveedor = prov
        Cls.Gasto.conciliado = conciliado
        Cls.Gasto.EstadoFila = "N"c
    End Sub

    Private Sub FrmGastos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        Me.Icon = FuncUtiles.Bytes2Icon(ClsVariablesSesion.Instancia.Sucursal.pic_icon)
        ' The PRUEBA title marks the unreconciled expense.
        If Not Cls.Gasto.conciliado Then Me.Text = "Nuevo Gasto (PRUEBA)"
        lblProveedor.Text = "Proveedor: " & Cls.Proveedor.razon_social
        ' The first type is preselected, which needs cbxTipo to have items from the designer.
        cbxTipo.SelectedIndex = 0
        dtpFecha.Value = ClsMain.FechaHoy
        dtpVencimiento.Value = ClsMain.FechaHoy
        cbxMoneda.DisplayMember = "nombre"
        cbxMoneda.ValueMember = "id"
        cbxMoneda.DataSource = ClsEnumerados.Instancia.lst_Moneda.ToList
        cbxMoneda.SelectedValue = 1
        CargarConceptos()
        ' The grid is bound to the expense's own list, so the lines added or removed are the ones
        ' saved. A List raises no change events, hence the ResetBindings calls below.
        bgsLineas.DataSource = Cls.Gasto.lst_GastoLinea
        dgvLineas.DataSource = bgsLineas
    End Sub

    ''' <summary>Expense types in force, or the credit taxes when the line is a tax.</summary>
    Private Sub CargarConceptos()
        If chkImpuesto.Checked Then
            cbxConcepto.DisplayMember = "nombre"
            ' In tax mode, only the taxes whose tipo is CREDITO are offered.
            cbxConcepto.DataSource = ClsEnumerados.Instancia.lst_impuesto.FindAll(Function(i) i.tipo = "CREDITO")
        Else
            cbxConcepto.DisplayMember = "descripcion"
            ' Expense types with baja set are left out, and the rest are sorted by description.
            cbxConcepto.DataSource = ClsEnumerados.Instancia.lst_Gasto_tipo.FindAll(Function(t) Not t.baja).OrderBy(Function(t) t.descripcion).ToList
        End If
        ' The selection is cleared so the user must choose a concept, because btnAgregar refuses
        ' an empty one.
        cbxConcepto.SelectedIndex = -1
    End Sub

    Private Sub chkImpuesto_CheckedChanged(sender As Object, e As EventArgs) Handles chkImpuesto.CheckedChanged
        CargarConceptos()
    End Sub

    Private Sub txtNumeros_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtImporte.KeyPress, txtCantidad.KeyPress
        ' contDecimal filters the keys typed into both boxes, allowing two decimals.
        e.KeyChar = contDecimal(sender, e.KeyChar, False, 2)
    End Sub

    Private Sub btnAgregar_Click(sender As Object, e As EventArgs) Handles btnAgregar.Click
        ErrorProvider1.Clear()
        Dim cantidad, importe As Decimal
        If cbxConcepto.SelectedItem Is Nothing Then
            ErrorProvider1.SetError(cbxConcepto, "Elija el concepto de la línea")
            Return
        End If
        ' Quantity and amount must both parse and be above zero. Only the first failure is
        ' flagged.
        If Not Decimal.TryParse(txtCantidad.Text, cantidad) OrElse cantidad <= 0 Then
            ErrorProvider1.SetError(txtCantidad, "Ingrese la cantidad")
            Return
        End If
        If Not Decimal.TryParse(txtImporte.Text, importe) OrElse importe <= 0 Then
            ErrorProvider1.SetError(txtImporte, "Ingrese el importe")
            Return
        End If
        ' Each line keeps both the currency's id and object, and takes the session's branch.
        Dim gl As New gasto_linea With {.cantidad = cantidad, .importe = importe, .descripcion = txtDescripcionLinea.Text.Trim,
                                        .moneda_id = CInt(cbxMoneda.SelectedValue), .Moneda = CType(cbxMoneda.SelectedItem, moneda),
                                        .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id, .EstadoFila = "N"c}
        ' A line gets either a tax or an expense type, never both, according to the checkbox.
        If chkImpuesto.Checked Then
            gl.Impuesto = CType(cbxConcepto.SelectedItem, impuesto)
            gl.impuesto_id = gl.Impuesto.id
        Else
            gl.Gasto_tipo = CType(cbxConcepto.SelectedItem, gasto_tipo)
            gl.gasto_tipo_id = gl.Gasto_tipo.id
        End If
        ' An empty description falls back to v_Tipo.
        If gl.descripcion = "" Then gl.descripcion = gl.v_Tipo
        Cls.Gasto.lst_GastoLinea.Add(gl)
        bgsLineas.ResetBindings(False)
        txtDescripcionLinea.Clear()
        txtImporte.Clear()
        ' The quantity goes back to 1 for the next line. The concept stays selected.
        txtCantidad.Text = "1"
        MostrarTotal()
    End Sub

    Private Sub btnQuitar_Click(sender As Object, e As EventArgs) Handles btnQuitar.Click
        If bgsLineas.Current Is Nothing Then Return
        ' The line is removed by reference: the one bound to the current grid row.
        Cls.Gasto.lst_GastoLinea.Remove(CType(bgsLineas.Current, gasto_linea))
        bgsLineas.ResetBindings(False)
        MostrarTotal()
    End Sub

    Private Sub MostrarTotal()
        ' The total is shown in pesos (v_totalPeso), whatever the lines' currencies.
        lblTotal.Text = "Total $: " & Cls.Gasto.v_totalPeso.ToString("N2")
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        ErrorProvider1.Clear()
        If txtComprobante.Text.Trim = "" Then
            ErrorProvider1.SetError(txtComprobante, "Ingrese el comprobante")
            Return
        End If
        ' An expense needs at least one line. The check runs after the comprobante check, so only
        ' one error shows at a time.
        If Cls.Gasto.lst_GastoLinea.Count = 0 Then
            ErrorProvider1.SetError(dgvLineas, "Agregue al menos una línea")
            Return
        End If
        ' The header fields are copied from the controls only now, just before saving.
        With Cls.Gasto
            .tipo = CStr(cbxTipo.SelectedItem)
            .comprobante = txtComprobante.Text.Trim
            .descripcion = txtDescripcion.Text.Trim
            .fecha = dtpFecha.Value.Date
            .vencimiento = dtpVencimiento.Value.Date
            .recordatorio = CInt(nudRecordatorio.Value)
        End With
        ' PersistirGasto runs on the transaction opened here, so the expense and its lines are all
        ' committed or all rolled back.
        Cls.IniciarTrn()
        Try
            Cls.PersistirGasto()
            Cls.gettrn.Commit()
        Catch ex As Exception
            ' On any error the transaction is undone and the form stays open, so the user can
            ' retry.
            Cls.gettrn.Rollback()
            MessageBox.Show(My.Resources.Resources.ERROR_GUARDAR & vbNewLine & ex.Message, My.Resources.Resources.ATENCION, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End Try
        ' Tag is set only after the commit, so the caller gets the saved expense.
        Me.Tag = Cls.Gasto
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
