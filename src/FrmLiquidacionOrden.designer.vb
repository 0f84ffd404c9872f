<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLiquidacionOrden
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmLiquidacionOrden))
        Me.gbxOrden = New System.Windows.Forms.GroupBox()
        Me.dgvOrdenLineas = New System.Windows.Forms.DataGridView()
        Me.ComprobanteOrdenLinea = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImporteOrdenLinea = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblFecha = New System.Windows.Forms.Label()
        Me.lblProveedor = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.gbxPagos = New System.Windows.Forms.GroupBox()
        Me.dgvFormaPago = New System.Windows.Forms.DataGridView()
        Me.fechaPagoDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImportePesoDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsPagos = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnAgregar = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnQuitar = New System.Windows.Forms.ToolStripMenuItem()
        Me.stsTotal = New System.Windows.Forms.StatusStrip()
        Me.lblTotal = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblDiferencia = New System.Windows.Forms.ToolStripStatusLabel()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.gbxOrden.SuspendLayout()
        CType(Me.dgvOrdenLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxPagos.SuspendLayout()
        CType(Me.dgvFormaPago, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsPagos.SuspendLayout()
        Me.stsTotal.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbxOrden
        '
        Me.gbxOrden.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxOrden.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.gbxOrden.Controls.Add(Me.dgvOrdenLineas)
        Me.gbxOrden.Controls.Add(Me.lblFecha)
        Me.gbxOrden.Controls.Add(Me.lblProveedor)
        Me.gbxOrden.Controls.Add(Me.Label3)
        Me.gbxOrden.Controls.Add(Me.Label2)
        Me.gbxOrden.ForeColor = System.Drawing.Color.White
        Me.gbxOrden.Location = New System.Drawing.Point(12, 12)
        Me.gbxOrden.Name = "gbxOrden"
        Me.gbxOrden.Size = New System.Drawing.Size(485, 223)
        Me.gbxOrden.TabIndex = 0
        Me.gbxOrden.TabStop = False
        Me.gbxOrden.Text = "Orden de Pago"
        '
        'dgvOrdenLineas
        '
        Me.dgvOrdenLineas.AllowUserToAddRows = False
        Me.dgvOrdenLineas.AllowUserToDeleteRows = False
        Me.dgvOrdenLineas.AllowUserToResizeRows = False
        Me.dgvOrdenLineas.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvOrdenLineas.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgvOrdenLineas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvOrdenLineas.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvOrdenLineas.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvOrdenLineas.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.dgvOrdenLineas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvOrdenLineas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ComprobanteOrdenLinea, Me.ImporteOrdenLinea})
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvOrdenLineas.DefaultCellStyle = DataGridViewCellStyle12
        Me.dgvOrdenLineas.Enabled = False
        Me.dgvOrdenLineas.EnableHeadersVisualStyles = False
        Me.dgvOrdenLineas.Location = New System.Drawing.Point(11, 39)
        Me.dgvOrdenLineas.MultiSelect = False
        Me.dgvOrdenLineas.Name = "dgvOrdenLineas"
        Me.dgvOrdenLineas.ReadOnly = True
        Me.dgvOrdenLineas.RowHeadersVisible = False
        Me.dgvOrdenLineas.RowTemplate.Height = 19
        Me.dgvOrdenLineas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvOrdenLineas.Size = New System.Drawing.Size(468, 171)
        Me.dgvOrdenLineas.TabIndex = 63
        '
        'ComprobanteOrdenLinea
        '
        Me.ComprobanteOrdenLinea.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ComprobanteOrdenLinea.DataPropertyName = "descripcion"
        Me.ComprobanteOrdenLinea.HeaderText = "Comprobante"
        Me.ComprobanteOrdenLinea.Name = "ComprobanteOrdenLinea"
        Me.ComprobanteOrdenLinea.ReadOnly = True
        '
        'ImporteOrdenLinea
        '
        Me.ImporteOrdenLinea.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ImporteOrdenLinea.DataPropertyName = "importe"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "C2"
        DataGridViewCellStyle9.NullValue = Nothing
        Me.ImporteOrdenLinea.DefaultCellStyle = DataGridViewCellStyle9
        Me.ImporteOrdenLinea.HeaderText = "Importe"
        Me.ImporteOrdenLinea.Name = "ImporteOrdenLinea"
        Me.ImporteOrdenLinea.ReadOnly = True
        Me.ImporteOrdenLinea.Width = 76
        '
        'lblFecha
        '
        Me.lblFecha.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFecha.ForeColor = System.Drawing.Color.White
        Me.lblFecha.Location = New System.Drawing.Point(402, 23)
        Me.lblFecha.Name = "lblFecha"
        Me.lblFecha.Size = New System.Drawing.Size(77, 13)
        Me.lblFecha.TabIndex = 62
        Me.lblFecha.Text = "(Fecha)"
        Me.lblFecha.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblProveedor
        '
        Me.lblProveedor.ForeColor = System.Drawing.Color.White
        Me.lblProveedor.Location = New System.Drawing.Point(93, 23)
        Me.lblProveedor.Name = "lblProveedor"
        Me.lblProveedor.Size = New System.Drawing.Size(255, 13)
        Me.lblProveedor.TabIndex = 62
        Me.lblProveedor.Text = "(Proveedor)"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(354, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 13)
        Me.Label3.TabIndex = 62
        Me.Label3.Text = "Fecha:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(8, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 13)
        Me.Label2.TabIndex = 62
        Me.Label2.Text = "Proveedor:"
        '
        'gbxPagos
        '
        Me.gbxPagos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxPagos.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.gbxPagos.Controls.Add(Me.dgvFormaPago)
        Me.gbxPagos.ForeColor = System.Drawing.Color.White
        Me.gbxPagos.Location = New System.Drawing.Point(12, 241)
        Me.gbxPagos.Name = "gbxPagos"
        Me.gbxPagos.Size = New System.Drawing.Size(485, 206)
        Me.gbxPagos.TabIndex = 1
        Me.gbxPagos.TabStop = False
        Me.gbxPagos.Text = "Indicar Pagos"
        '
        'dgvFormaPago
        '
        Me.dgvFormaPago.AllowUserToAddRows = False
        Me.dgvFormaPago.AllowUserToDeleteRows = False
        Me.dgvFormaPago.AllowUserToOrderColumns = True
        Me.dgvFormaPago.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvFormaPago.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgvFormaPago.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvFormaPago.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.fechaPagoDataGridView, Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn3, Me.ImportePesoDataGridView})
        Me.dgvFormaPago.ContextMenuStrip = Me.cmsPagos
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvFormaPago.DefaultCellStyle = DataGridViewCellStyle10
        Me.dgvFormaPago.Location = New System.Drawing.Point(6, 20)
        Me.dgvFormaPago.Name = "dgvFormaPago"
        Me.dgvFormaPago.ReadOnly = True
        Me.dgvFormaPago.RowHeadersVisible = False
        Me.dgvFormaPago.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFormaPago.Size = New System.Drawing.Size(473, 180)
        Me.dgvFormaPago.TabIndex = 3
        '
        'fechaPagoDataGridView
        '
        Me.fechaPagoDataGridView.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.fechaPagoDataGridView.DataPropertyName = "vencimiento_cheque"
        Me.fechaPagoDataGridView.HeaderText = "Vencimiento"
        Me.fechaPagoDataGridView.Name = "fechaPagoDataGridView"
        Me.fechaPagoDataGridView.ReadOnly = True
        Me.fechaPagoDataGridView.Width = 102
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "nombre_forma_pago"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Forma Pago"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "MonedaImporte"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Importe"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 78
        '
        'ImportePesoDataGridView
        '
        Me.ImportePesoDataGridView.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ImportePesoDataGridView.DataPropertyName = "ImportePeso"
        Me.ImportePesoDataGridView.HeaderText = "Importe $"
        Me.ImportePesoDataGridView.Name = "ImportePesoDataGridView"
        Me.ImportePesoDataGridView.ReadOnly = True
        Me.ImportePesoDataGridView.Width = 89
        '
        'cmsPagos
        '
        Me.cmsPagos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAgregar, Me.btnQuitar})
        Me.cmsPagos.Name = "cmsPagos"
        Me.cmsPagos.Size = New System.Drawing.Size(117, 48)
        '
        'btnAgregar
        '
        Me.btnAgregar.Image = CType(resources.GetObject("btnAgregar.Image"), System.Drawing.Image)
        Me.btnAgregar.Name = "btnAgregar"
        Me.btnAgregar.Size = New System.Drawing.Size(116, 22)
        Me.btnAgregar.Text = "Agregar"
        '
        'btnQuitar
        '
        Me.btnQuitar.Image = CType(resources.GetObject("btnQuitar.Image"), System.Drawing.Image)
        Me.btnQuitar.Name = "btnQuitar"
        Me.btnQuitar.Size = New System.Drawing.Size(116, 22)
        Me.btnQuitar.Text = "Quitar"
        '
        'stsTotal
        '
        Me.stsTotal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblTotal, Me.lblDiferencia})
        Me.stsTotal.Location = New System.Drawing.Point(0, 491)
        Me.stsTotal.Name = "stsTotal"
        Me.stsTotal.Size = New System.Drawing.Size(508, 22)
        Me.stsTotal.TabIndex = 3
        Me.stsTotal.Text = "StatusStrip1"
        '
        'lblTotal
        '
        Me.lblTotal.BackColor = System.Drawing.Color.Transparent
        Me.lblTotal.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotal.Margin = New System.Windows.Forms.Padding(15, 3, 0, 2)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(45, 17)
        Me.lblTotal.Text = "Total:"
        '
        'lblDiferencia
        '
        Me.lblDiferencia.BackColor = System.Drawing.Color.Transparent
        Me.lblDiferencia.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiferencia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDiferencia.Margin = New System.Windows.Forms.Padding(30, 3, 0, 2)
        Me.lblDiferencia.Name = "lblDiferencia"
        Me.lblDiferencia.Size = New System.Drawing.Size(80, 17)
        Me.lblDiferencia.Text = "Diferencia:"
        '
        'btnAceptar
        '
        Me.btnAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAceptar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAceptar.Location = New System.Drawing.Point(341, 453)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(75, 23)
        Me.btnAceptar.TabIndex = 4
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancelar.Location = New System.Drawing.Point(422, 453)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(75, 23)
        Me.btnCancelar.TabIndex = 4
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'FrmLiquidacionOrden
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(508, 513)
        Me.Controls.Add(Me.gbxPagos)
        Me.Controls.Add(Me.gbxOrden)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.stsTotal)
        Me.Controls.Add(Me.btnAceptar)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmLiquidacionOrden"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Liquidación de Orden de Pago"
        Me.gbxOrden.ResumeLayout(False)
        Me.gbxOrden.PerformLayout()
        CType(Me.dgvOrdenLineas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxPagos.ResumeLayout(False)
        CType(Me.dgvFormaPago, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsPagos.ResumeLayout(False)
        Me.stsTotal.ResumeLayout(False)
        Me.stsTotal.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbxOrden As System.Windows.Forms.GroupBox
    Friend WithEvents gbxPagos As System.Windows.Forms.GroupBox
    Friend WithEvents dgvFormaPago As System.Windows.Forms.DataGridView
    Friend WithEvents fechaPagoDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImportePesoDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmsPagos As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnAgregar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnQuitar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents stsTotal As System.Windows.Forms.StatusStrip
    Friend WithEvents lblTotal As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblDiferencia As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents lblFecha As System.Windows.Forms.Label
    Friend WithEvents lblProveedor As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dgvOrdenLineas As System.Windows.Forms.DataGridView
    Friend WithEvents ComprobanteOrdenLinea As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImporteOrdenLinea As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
