<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DlgPagoVale
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.dgvVales = New System.Windows.Forms.DataGridView()
        Me.colComprobante = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCuotas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colConvenio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colImporteCuota = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColImporte = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tsVales = New System.Windows.Forms.ToolStrip()
        Me.txtBuscar = New System.Windows.Forms.ToolStripTextBox()
        CType(Me.dgvVales, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsVales.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnAceptar
        '
        Me.btnAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAceptar.Location = New System.Drawing.Point(257, 311)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(75, 23)
        Me.btnAceptar.TabIndex = 0
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.Location = New System.Drawing.Point(338, 311)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(75, 23)
        Me.btnCancelar.TabIndex = 0
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'dgvVales
        '
        Me.dgvVales.AllowUserToAddRows = False
        Me.dgvVales.AllowUserToDeleteRows = False
        Me.dgvVales.AllowUserToResizeRows = False
        Me.dgvVales.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvVales.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvVales.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvVales.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvVales.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colComprobante, Me.colCuotas, Me.colConvenio, Me.colImporteCuota, Me.ColImporte})
        Me.dgvVales.Location = New System.Drawing.Point(13, 37)
        Me.dgvVales.Name = "dgvVales"
        Me.dgvVales.ReadOnly = True
        Me.dgvVales.RowHeadersVisible = False
        Me.dgvVales.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvVales.Size = New System.Drawing.Size(400, 268)
        Me.dgvVales.TabIndex = 1
        '
        'colComprobante
        '
        Me.colComprobante.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colComprobante.DataPropertyName = "vNroComprobante"
        Me.colComprobante.HeaderText = "Comprobante"
        Me.colComprobante.Name = "colComprobante"
        Me.colComprobante.ReadOnly = True
        Me.colComprobante.Width = 95
        '
        'colCuotas
        '
        Me.colCuotas.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colCuotas.DataPropertyName = "cuotas"
        Me.colCuotas.HeaderText = "Cuotas"
        Me.colCuotas.Name = "colCuotas"
        Me.colCuotas.ReadOnly = True
        Me.colCuotas.Width = 65
        '
        'colConvenio
        '
        Me.colConvenio.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colConvenio.DataPropertyName = "vConvenio"
        Me.colConvenio.HeaderText = "Convenio"
        Me.colConvenio.Name = "colConvenio"
        Me.colConvenio.ReadOnly = True
        Me.colConvenio.Width = 77
        '
        'colImporteCuota
        '
        Me.colImporteCuota.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colImporteCuota.DataPropertyName = "vImporteCuota"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.colImporteCuota.DefaultCellStyle = DataGridViewCellStyle4
        Me.colImporteCuota.HeaderText = "Importe Cuota"
        Me.colImporteCuota.Name = "colImporteCuota"
        Me.colImporteCuota.ReadOnly = True
        Me.colImporteCuota.Width = 98
        '
        'ColImporte
        '
        Me.ColImporte.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.ColImporte.DataPropertyName = "vImporteTotal"
        Me.ColImporte.HeaderText = "Total"
        Me.ColImporte.Name = "ColImporte"
        Me.ColImporte.ReadOnly = True
        Me.ColImporte.Width = 56
        '
        'tsVales
        '
        Me.tsVales.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txtBuscar})
        Me.tsVales.Location = New System.Drawing.Point(0, 0)
        Me.tsVales.Name = "tsVales"
        Me.tsVales.Size = New System.Drawing.Size(425, 25)
        Me.tsVales.TabIndex = 2
        Me.tsVales.Text = "ToolStrip1"
        '
        'txtBuscar
        '
        Me.txtBuscar.Margin = New System.Windows.Forms.Padding(5, 0, 1, 0)
        Me.txtBuscar.Name = "txtBuscar"
        Me.txtBuscar.Size = New System.Drawing.Size(250, 25)
        ' Mono sizes a tool-strip text box by its text: the minimum keeps the width above.
        Me.txtBuscar.TextBox.MinimumSize = Me.txtBuscar.Size
        '
        'DlgPagoVale
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(425, 346)
        Me.Controls.Add(Me.tsVales)
        Me.Controls.Add(Me.dgvVales)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnAceptar)
        Me.Name = "DlgPagoVale"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Vales de Convenios"
        CType(Me.dgvVales, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsVales.ResumeLayout(False)
        Me.tsVales.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnAceptar As Button
    Friend WithEvents btnCancelar As Button
    Friend WithEvents dgvVales As DataGridView
    Friend WithEvents tsVales As ToolStrip
    Friend WithEvents txtBuscar As ToolStripTextBox
    Friend WithEvents colComprobante As DataGridViewTextBoxColumn
    Friend WithEvents colCuotas As DataGridViewTextBoxColumn
    Friend WithEvents colConvenio As DataGridViewTextBoxColumn
    Friend WithEvents colImporteCuota As DataGridViewTextBoxColumn
    Friend WithEvents ColImporte As DataGridViewTextBoxColumn
End Class
