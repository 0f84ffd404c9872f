<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPrestamo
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
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPrestamo))
        Me.gbxPrestamo = New System.Windows.Forms.GroupBox()
        Me.btnBuscarEntidad = New System.Windows.Forms.Button()
        Me.cbxSucursal = New System.Windows.Forms.ComboBox()
        Me.nudCuotas = New System.Windows.Forms.NumericUpDown()
        Me.dtpVencimiento = New System.Windows.Forms.DateTimePicker()
        Me.dtpFecha = New System.Windows.Forms.DateTimePicker()
        Me.txtInteres = New System.Windows.Forms.TextBox()
        Me.txtNroPrestamo = New System.Windows.Forms.TextBox()
        Me.rbtEntidad = New System.Windows.Forms.RadioButton()
        Me.rbtSucursal = New System.Windows.Forms.RadioButton()
        Me.lblEntidad = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnCancelarLinea = New System.Windows.Forms.Button()
        Me.btnAgregarLinea = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cbxFormaPago = New System.Windows.Forms.ComboBox()
        Me.dgvLineas = New System.Windows.Forms.DataGridView()
        Me.cmsLineas = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnModificarLinea = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnQuitarLinea = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtImporte = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblImporte = New System.Windows.Forms.Label()
        Me.btnConfirmar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.colImporte = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFormaPago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCheque = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gbxPrestamo.SuspendLayout()
        CType(Me.nudCuotas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsLineas.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbxPrestamo
        '
        Me.gbxPrestamo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxPrestamo.Controls.Add(Me.btnBuscarEntidad)
        Me.gbxPrestamo.Controls.Add(Me.cbxSucursal)
        Me.gbxPrestamo.Controls.Add(Me.nudCuotas)
        Me.gbxPrestamo.Controls.Add(Me.dtpVencimiento)
        Me.gbxPrestamo.Controls.Add(Me.dtpFecha)
        Me.gbxPrestamo.Controls.Add(Me.txtInteres)
        Me.gbxPrestamo.Controls.Add(Me.txtNroPrestamo)
        Me.gbxPrestamo.Controls.Add(Me.rbtEntidad)
        Me.gbxPrestamo.Controls.Add(Me.rbtSucursal)
        Me.gbxPrestamo.Controls.Add(Me.lblEntidad)
        Me.gbxPrestamo.Controls.Add(Me.Label5)
        Me.gbxPrestamo.Controls.Add(Me.Label4)
        Me.gbxPrestamo.Controls.Add(Me.Label3)
        Me.gbxPrestamo.Controls.Add(Me.Label2)
        Me.gbxPrestamo.Controls.Add(Me.Label1)
        Me.gbxPrestamo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxPrestamo.Location = New System.Drawing.Point(13, 13)
        Me.gbxPrestamo.Name = "gbxPrestamo"
        Me.gbxPrestamo.Size = New System.Drawing.Size(472, 159)
        Me.gbxPrestamo.TabIndex = 0
        Me.gbxPrestamo.TabStop = False
        Me.gbxPrestamo.Text = "Préstamo"
        '
        'btnBuscarEntidad
        '
        Me.btnBuscarEntidad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBuscarEntidad.Image = Global.modTesoreria.My.Resources.Resources.buscar
        Me.btnBuscarEntidad.Location = New System.Drawing.Point(429, 122)
        Me.btnBuscarEntidad.Name = "btnBuscarEntidad"
        Me.btnBuscarEntidad.Size = New System.Drawing.Size(28, 23)
        Me.btnBuscarEntidad.TabIndex = 14
        Me.btnBuscarEntidad.UseVisualStyleBackColor = True
        '
        'cbxSucursal
        '
        Me.cbxSucursal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxSucursal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxSucursal.FormattingEnabled = True
        Me.cbxSucursal.Location = New System.Drawing.Point(128, 89)
        Me.cbxSucursal.Name = "cbxSucursal"
        Me.cbxSucursal.Size = New System.Drawing.Size(329, 21)
        Me.cbxSucursal.TabIndex = 11
        '
        'nudCuotas
        '
        Me.nudCuotas.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudCuotas.Location = New System.Drawing.Point(280, 53)
        Me.nudCuotas.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudCuotas.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudCuotas.Name = "nudCuotas"
        Me.nudCuotas.Size = New System.Drawing.Size(49, 21)
        Me.nudCuotas.TabIndex = 7
        Me.nudCuotas.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'dtpVencimiento
        '
        Me.dtpVencimiento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpVencimiento.Location = New System.Drawing.Point(101, 53)
        Me.dtpVencimiento.Name = "dtpVencimiento"
        Me.dtpVencimiento.Size = New System.Drawing.Size(115, 21)
        Me.dtpVencimiento.TabIndex = 5
        '
        'dtpFecha
        '
        Me.dtpFecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecha.Location = New System.Drawing.Point(101, 23)
        Me.dtpFecha.Name = "dtpFecha"
        Me.dtpFecha.Size = New System.Drawing.Size(115, 21)
        Me.dtpFecha.TabIndex = 1
        '
        'txtInteres
        '
        Me.txtInteres.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInteres.Location = New System.Drawing.Point(397, 53)
        Me.txtInteres.Name = "txtInteres"
        Me.txtInteres.Size = New System.Drawing.Size(60, 21)
        Me.txtInteres.TabIndex = 9
        '
        'txtNroPrestamo
        '
        Me.txtNroPrestamo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNroPrestamo.Location = New System.Drawing.Point(320, 23)
        Me.txtNroPrestamo.MaxLength = 20
        Me.txtNroPrestamo.Name = "txtNroPrestamo"
        Me.txtNroPrestamo.Size = New System.Drawing.Size(137, 21)
        Me.txtNroPrestamo.TabIndex = 3
        '
        'rbtEntidad
        '
        Me.rbtEntidad.AutoSize = True
        Me.rbtEntidad.Location = New System.Drawing.Point(31, 126)
        Me.rbtEntidad.Name = "rbtEntidad"
        Me.rbtEntidad.Size = New System.Drawing.Size(64, 17)
        Me.rbtEntidad.TabIndex = 12
        Me.rbtEntidad.TabStop = True
        Me.rbtEntidad.Text = "Entidad:"
        Me.rbtEntidad.UseVisualStyleBackColor = True
        '
        'rbtSucursal
        '
        Me.rbtSucursal.AutoSize = True
        Me.rbtSucursal.Location = New System.Drawing.Point(31, 89)
        Me.rbtSucursal.Name = "rbtSucursal"
        Me.rbtSucursal.Size = New System.Drawing.Size(69, 17)
        Me.rbtSucursal.TabIndex = 10
        Me.rbtSucursal.TabStop = True
        Me.rbtSucursal.Text = "Sucursal:"
        Me.rbtSucursal.UseVisualStyleBackColor = True
        '
        'lblEntidad
        '
        Me.lblEntidad.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEntidad.AutoEllipsis = True
        Me.lblEntidad.ForeColor = System.Drawing.Color.White
        Me.lblEntidad.Location = New System.Drawing.Point(125, 126)
        Me.lblEntidad.Name = "lblEntidad"
        Me.lblEntidad.Size = New System.Drawing.Size(298, 13)
        Me.lblEntidad.TabIndex = 13
        Me.lblEntidad.Text = "(Seleccione una entidad...)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(13, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(82, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Vencimiento:"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(338, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Interés:"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(222, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Cuotas:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(28, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Solicitado:"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(277, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Nro:"
        '
        'btnCancelarLinea
        '
        Me.btnCancelarLinea.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelarLinea.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancelarLinea.Image = Global.modTesoreria.My.Resources.Resources.cross
        Me.btnCancelarLinea.Location = New System.Drawing.Point(431, 24)
        Me.btnCancelarLinea.Name = "btnCancelarLinea"
        Me.btnCancelarLinea.Size = New System.Drawing.Size(28, 23)
        Me.btnCancelarLinea.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.btnCancelarLinea, "Cancelar")
        Me.btnCancelarLinea.UseVisualStyleBackColor = True
        '
        'btnAgregarLinea
        '
        Me.btnAgregarLinea.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAgregarLinea.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAgregarLinea.Image = Global.modTesoreria.My.Resources.Resources.add
        Me.btnAgregarLinea.Location = New System.Drawing.Point(397, 24)
        Me.btnAgregarLinea.Name = "btnAgregarLinea"
        Me.btnAgregarLinea.Size = New System.Drawing.Size(28, 23)
        Me.btnAgregarLinea.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.btnAgregarLinea, "Agregar")
        Me.btnAgregarLinea.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cbxFormaPago)
        Me.GroupBox1.Controls.Add(Me.dgvLineas)
        Me.GroupBox1.Controls.Add(Me.btnCancelarLinea)
        Me.GroupBox1.Controls.Add(Me.btnAgregarLinea)
        Me.GroupBox1.Controls.Add(Me.txtImporte)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.lblTotal)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.lblImporte)
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox1.Location = New System.Drawing.Point(13, 179)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(472, 315)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Importes"
        '
        'cbxFormaPago
        '
        Me.cbxFormaPago.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxFormaPago.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxFormaPago.FormattingEnabled = True
        Me.cbxFormaPago.Location = New System.Drawing.Point(53, 26)
        Me.cbxFormaPago.Name = "cbxFormaPago"
        Me.cbxFormaPago.Size = New System.Drawing.Size(163, 21)
        Me.cbxFormaPago.TabIndex = 1
        '
        'dgvLineas
        '
        Me.dgvLineas.AllowUserToAddRows = False
        Me.dgvLineas.AllowUserToDeleteRows = False
        Me.dgvLineas.AllowUserToResizeRows = False
        Me.dgvLineas.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvLineas.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgvLineas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvLineas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLineas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colImporte, Me.colFormaPago, Me.colCheque})
        Me.dgvLineas.ContextMenuStrip = Me.cmsLineas
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvLineas.DefaultCellStyle = DataGridViewCellStyle15
        Me.dgvLineas.Location = New System.Drawing.Point(16, 60)
        Me.dgvLineas.MultiSelect = False
        Me.dgvLineas.Name = "dgvLineas"
        Me.dgvLineas.ReadOnly = True
        Me.dgvLineas.RowHeadersVisible = False
        Me.dgvLineas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvLineas.Size = New System.Drawing.Size(441, 217)
        Me.dgvLineas.TabIndex = 6
        '
        'cmsLineas
        '
        Me.cmsLineas.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnModificarLinea, Me.btnQuitarLinea})
        Me.cmsLineas.Name = "cmsLineas"
        Me.cmsLineas.Size = New System.Drawing.Size(126, 48)
        '
        'btnModificarLinea
        '
        Me.btnModificarLinea.Image = Global.modTesoreria.My.Resources.Resources.modif
        Me.btnModificarLinea.Name = "btnModificarLinea"
        Me.btnModificarLinea.Size = New System.Drawing.Size(125, 22)
        Me.btnModificarLinea.Text = "Modificar"
        '
        'btnQuitarLinea
        '
        Me.btnQuitarLinea.Image = Global.modTesoreria.My.Resources.Resources.borrar
        Me.btnQuitarLinea.Name = "btnQuitarLinea"
        Me.btnQuitarLinea.Size = New System.Drawing.Size(125, 22)
        Me.btnQuitarLinea.Text = "Quitar"
        '
        'txtImporte
        '
        Me.txtImporte.Location = New System.Drawing.Point(288, 26)
        Me.txtImporte.Name = "txtImporte"
        Me.txtImporte.Size = New System.Drawing.Size(103, 21)
        Me.txtImporte.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(11, 29)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(36, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Tipo:"
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTotal.Location = New System.Drawing.Point(59, 289)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(75, 13)
        Me.lblTotal.TabIndex = 8
        Me.lblTotal.Text = "$00000,00"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(13, 289)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 13)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Total:"
        '
        'lblImporte
        '
        Me.lblImporte.AutoSize = True
        Me.lblImporte.ForeColor = System.Drawing.Color.White
        Me.lblImporte.Location = New System.Drawing.Point(224, 29)
        Me.lblImporte.Name = "lblImporte"
        Me.lblImporte.Size = New System.Drawing.Size(58, 13)
        Me.lblImporte.TabIndex = 2
        Me.lblImporte.Text = "Importe:"
        '
        'btnConfirmar
        '
        Me.btnConfirmar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnConfirmar.Location = New System.Drawing.Point(303, 514)
        Me.btnConfirmar.Name = "btnConfirmar"
        Me.btnConfirmar.Size = New System.Drawing.Size(88, 23)
        Me.btnConfirmar.TabIndex = 2
        Me.btnConfirmar.Text = "Confirmar"
        Me.btnConfirmar.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancelar.Location = New System.Drawing.Point(397, 514)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(88, 23)
        Me.btnCancelar.TabIndex = 3
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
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
        'colFormaPago
        '
        Me.colFormaPago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colFormaPago.DataPropertyName = "v_FormaPago"
        Me.colFormaPago.HeaderText = "Tipo"
        Me.colFormaPago.Name = "colFormaPago"
        Me.colFormaPago.ReadOnly = True
        Me.colFormaPago.Width = 56
        '
        'colCheque
        '
        Me.colCheque.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colCheque.DataPropertyName = "v_ChequeDetalle"
        Me.colCheque.HeaderText = "Cheque"
        Me.colCheque.Name = "colCheque"
        Me.colCheque.ReadOnly = True
        Me.colCheque.Width = 76
        '
        'FrmPrestamo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(497, 549)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnConfirmar)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.gbxPrestamo)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FrmPrestamo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Préstamo"
        Me.gbxPrestamo.ResumeLayout(False)
        Me.gbxPrestamo.PerformLayout()
        CType(Me.nudCuotas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgvLineas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsLineas.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbxPrestamo As System.Windows.Forms.GroupBox
    Friend WithEvents btnBuscarEntidad As System.Windows.Forms.Button
    Friend WithEvents cbxSucursal As System.Windows.Forms.ComboBox
    Friend WithEvents nudCuotas As System.Windows.Forms.NumericUpDown
    Friend WithEvents dtpVencimiento As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFecha As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtInteres As System.Windows.Forms.TextBox
    Friend WithEvents txtNroPrestamo As System.Windows.Forms.TextBox
    Friend WithEvents rbtEntidad As System.Windows.Forms.RadioButton
    Friend WithEvents rbtSucursal As System.Windows.Forms.RadioButton
    Friend WithEvents lblEntidad As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cbxFormaPago As System.Windows.Forms.ComboBox
    Friend WithEvents dgvLineas As System.Windows.Forms.DataGridView
    Friend WithEvents btnCancelarLinea As System.Windows.Forms.Button
    Friend WithEvents btnAgregarLinea As System.Windows.Forms.Button
    Friend WithEvents txtImporte As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblImporte As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnConfirmar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents cmsLineas As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnModificarLinea As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnQuitarLinea As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents colImporte As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFormaPago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCheque As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
