<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPagoDetalle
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
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPagoDetalle))
        Me.dgvPagoDetalle = New System.Windows.Forms.DataGridView
        Me.colCuota = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colVencimiento = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colFormaPago = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colImporte = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmsPagoDetalle = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnModificarDetalle = New System.Windows.Forms.ToolStripMenuItem
        Me.btnQuitarDetalle = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlPagoDetalle = New System.Windows.Forms.Panel
        Me.dtpVencimiento = New System.Windows.Forms.DateTimePicker
        Me.btnCancelarDetalle = New System.Windows.Forms.Button
        Me.btnAgregarDetalle = New System.Windows.Forms.Button
        Me.txtImporte = New System.Windows.Forms.TextBox
        Me.cbxFormaPago = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblCuota = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnAceptar = New System.Windows.Forms.Button
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnSubir = New System.Windows.Forms.Button
        Me.btnBajar = New System.Windows.Forms.Button
        CType(Me.dgvPagoDetalle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsPagoDetalle.SuspendLayout()
        Me.pnlPagoDetalle.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvPagoDetalle
        '
        Me.dgvPagoDetalle.AllowUserToAddRows = False
        Me.dgvPagoDetalle.AllowUserToDeleteRows = False
        Me.dgvPagoDetalle.AllowUserToResizeRows = False
        Me.dgvPagoDetalle.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvPagoDetalle.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgvPagoDetalle.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPagoDetalle.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvPagoDetalle.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPagoDetalle.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCuota, Me.colVencimiento, Me.colFormaPago, Me.colImporte})
        Me.dgvPagoDetalle.ContextMenuStrip = Me.cmsPagoDetalle
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPagoDetalle.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvPagoDetalle.Location = New System.Drawing.Point(44, 108)
        Me.dgvPagoDetalle.Name = "dgvPagoDetalle"
        Me.dgvPagoDetalle.ReadOnly = True
        Me.dgvPagoDetalle.RowHeadersVisible = False
        Me.dgvPagoDetalle.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPagoDetalle.Size = New System.Drawing.Size(435, 226)
        Me.dgvPagoDetalle.TabIndex = 1
        '
        'colCuota
        '
        Me.colCuota.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colCuota.DataPropertyName = "cuota"
        Me.colCuota.HeaderText = "Cuota"
        Me.colCuota.Name = "colCuota"
        Me.colCuota.ReadOnly = True
        Me.colCuota.Width = 66
        '
        'colVencimiento
        '
        Me.colVencimiento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colVencimiento.DataPropertyName = "vencimiento"
        DataGridViewCellStyle3.Format = "d"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.colVencimiento.DefaultCellStyle = DataGridViewCellStyle3
        Me.colVencimiento.HeaderText = "Vencimiento"
        Me.colVencimiento.Name = "colVencimiento"
        Me.colVencimiento.ReadOnly = True
        Me.colVencimiento.Width = 102
        '
        'colFormaPago
        '
        Me.colFormaPago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colFormaPago.DataPropertyName = "vFormaPago"
        Me.colFormaPago.HeaderText = "Forma de Pago"
        Me.colFormaPago.Name = "colFormaPago"
        Me.colFormaPago.ReadOnly = True
        Me.colFormaPago.Width = 118
        '
        'colImporte
        '
        Me.colImporte.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colImporte.DataPropertyName = "importe"
        Me.colImporte.HeaderText = "Importe"
        Me.colImporte.Name = "colImporte"
        Me.colImporte.ReadOnly = True
        Me.colImporte.Width = 78
        '
        'cmsPagoDetalle
        '
        Me.cmsPagoDetalle.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnModificarDetalle, Me.btnQuitarDetalle})
        Me.cmsPagoDetalle.Name = "ContextMenuStrip1"
        Me.cmsPagoDetalle.Size = New System.Drawing.Size(126, 48)
        '
        'btnModificarDetalle
        '
        Me.btnModificarDetalle.Image = CType(resources.GetObject("btnModificarDetalle.Image"), System.Drawing.Image)
        Me.btnModificarDetalle.Name = "btnModificarDetalle"
        Me.btnModificarDetalle.Size = New System.Drawing.Size(125, 22)
        Me.btnModificarDetalle.Text = "Modificar"
        '
        'btnQuitarDetalle
        '
        Me.btnQuitarDetalle.Image = CType(resources.GetObject("btnQuitarDetalle.Image"), System.Drawing.Image)
        Me.btnQuitarDetalle.Name = "btnQuitarDetalle"
        Me.btnQuitarDetalle.Size = New System.Drawing.Size(125, 22)
        Me.btnQuitarDetalle.Text = "Quitar"
        '
        'pnlPagoDetalle
        '
        Me.pnlPagoDetalle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPagoDetalle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlPagoDetalle.Controls.Add(Me.dtpVencimiento)
        Me.pnlPagoDetalle.Controls.Add(Me.btnCancelarDetalle)
        Me.pnlPagoDetalle.Controls.Add(Me.btnAgregarDetalle)
        Me.pnlPagoDetalle.Controls.Add(Me.txtImporte)
        Me.pnlPagoDetalle.Controls.Add(Me.cbxFormaPago)
        Me.pnlPagoDetalle.Controls.Add(Me.Label3)
        Me.pnlPagoDetalle.Controls.Add(Me.Label1)
        Me.pnlPagoDetalle.Controls.Add(Me.Label2)
        Me.pnlPagoDetalle.Controls.Add(Me.lblCuota)
        Me.pnlPagoDetalle.Location = New System.Drawing.Point(13, 44)
        Me.pnlPagoDetalle.Name = "pnlPagoDetalle"
        Me.pnlPagoDetalle.Size = New System.Drawing.Size(466, 58)
        Me.pnlPagoDetalle.TabIndex = 0
        '
        'dtpVencimiento
        '
        Me.dtpVencimiento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpVencimiento.Location = New System.Drawing.Point(116, 32)
        Me.dtpVencimiento.Name = "dtpVencimiento"
        Me.dtpVencimiento.Size = New System.Drawing.Size(115, 21)
        Me.dtpVencimiento.TabIndex = 0
        '
        'btnCancelarDetalle
        '
        Me.btnCancelarDetalle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelarDetalle.Image = CType(resources.GetObject("btnCancelarDetalle.Image"), System.Drawing.Image)
        Me.btnCancelarDetalle.Location = New System.Drawing.Point(426, 14)
        Me.btnCancelarDetalle.Name = "btnCancelarDetalle"
        Me.btnCancelarDetalle.Size = New System.Drawing.Size(33, 29)
        Me.btnCancelarDetalle.TabIndex = 4
        Me.btnCancelarDetalle.UseVisualStyleBackColor = True
        '
        'btnAgregarDetalle
        '
        Me.btnAgregarDetalle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAgregarDetalle.Image = CType(resources.GetObject("btnAgregarDetalle.Image"), System.Drawing.Image)
        Me.btnAgregarDetalle.Location = New System.Drawing.Point(391, 14)
        Me.btnAgregarDetalle.Name = "btnAgregarDetalle"
        Me.btnAgregarDetalle.Size = New System.Drawing.Size(33, 29)
        Me.btnAgregarDetalle.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.btnAgregarDetalle, "Agregar Pago")
        Me.btnAgregarDetalle.UseVisualStyleBackColor = True
        '
        'txtImporte
        '
        Me.txtImporte.Location = New System.Drawing.Point(301, 32)
        Me.txtImporte.Name = "txtImporte"
        Me.txtImporte.Size = New System.Drawing.Size(82, 21)
        Me.txtImporte.TabIndex = 2
        '
        'cbxFormaPago
        '
        Me.cbxFormaPago.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxFormaPago.DropDownWidth = 250
        Me.cbxFormaPago.FormattingEnabled = True
        Me.cbxFormaPago.Location = New System.Drawing.Point(199, 6)
        Me.cbxFormaPago.Name = "cbxFormaPago"
        Me.cbxFormaPago.Size = New System.Drawing.Size(184, 21)
        Me.cbxFormaPago.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(237, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Importe:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(25, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Vencimiento:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(113, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Forma Pago:"
        '
        'lblCuota
        '
        Me.lblCuota.AutoEllipsis = True
        Me.lblCuota.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCuota.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCuota.Location = New System.Drawing.Point(11, 9)
        Me.lblCuota.Name = "lblCuota"
        Me.lblCuota.Size = New System.Drawing.Size(96, 13)
        Me.lblCuota.TabIndex = 0
        Me.lblCuota.Text = "Cuota 1:"
        Me.lblCuota.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.LightSteelBlue
        Me.Label4.Location = New System.Drawing.Point(10, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(127, 18)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Detallar Pagos"
        '
        'btnAceptar
        '
        Me.btnAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAceptar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAceptar.Location = New System.Drawing.Point(309, 340)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(82, 23)
        Me.btnAceptar.TabIndex = 4
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancelar.Location = New System.Drawing.Point(397, 340)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(82, 23)
        Me.btnCancelar.TabIndex = 5
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'btnSubir
        '
        Me.btnSubir.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnSubir.Image = CType(resources.GetObject("btnSubir.Image"), System.Drawing.Image)
        Me.btnSubir.Location = New System.Drawing.Point(12, 173)
        Me.btnSubir.Name = "btnSubir"
        Me.btnSubir.Size = New System.Drawing.Size(26, 26)
        Me.btnSubir.TabIndex = 2
        Me.btnSubir.UseVisualStyleBackColor = True
        '
        'btnBajar
        '
        Me.btnBajar.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnBajar.Image = CType(resources.GetObject("btnBajar.Image"), System.Drawing.Image)
        Me.btnBajar.Location = New System.Drawing.Point(12, 205)
        Me.btnBajar.Name = "btnBajar"
        Me.btnBajar.Size = New System.Drawing.Size(26, 26)
        Me.btnBajar.TabIndex = 3
        Me.btnBajar.UseVisualStyleBackColor = True
        '
        'FrmPagoDetalle
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(491, 375)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnSubir)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.btnBajar)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.pnlPagoDetalle)
        Me.Controls.Add(Me.dgvPagoDetalle)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FrmPagoDetalle"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Detalle del Pago"
        CType(Me.dgvPagoDetalle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsPagoDetalle.ResumeLayout(False)
        Me.pnlPagoDetalle.ResumeLayout(False)
        Me.pnlPagoDetalle.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvPagoDetalle As System.Windows.Forms.DataGridView
    Friend WithEvents pnlPagoDetalle As System.Windows.Forms.Panel
    Friend WithEvents btnCancelarDetalle As System.Windows.Forms.Button
    Friend WithEvents btnAgregarDetalle As System.Windows.Forms.Button
    Friend WithEvents txtImporte As System.Windows.Forms.TextBox
    Friend WithEvents cbxFormaPago As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblCuota As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents cmsPagoDetalle As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnModificarDetalle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnQuitarDetalle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSubir As System.Windows.Forms.Button
    Friend WithEvents btnBajar As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents colCuota As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colVencimiento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFormaPago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colImporte As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtpVencimiento As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
