<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBilletes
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
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmBilletes))
        Me.dgvBilletes = New System.Windows.Forms.DataGridView()
        Me.colNroSerie = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDenominacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsBillete = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnModificarBill = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnQuitarBill = New System.Windows.Forms.ToolStripMenuItem()
        Me.gbxBillete = New System.Windows.Forms.GroupBox()
        Me.txtDenominacion = New System.Windows.Forms.TextBox()
        Me.txtNroSerie = New System.Windows.Forms.TextBox()
        Me.btnCancelarBill = New System.Windows.Forms.Button()
        Me.btnAgregarBill = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.lblCantidad = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.lblDiferencia = New System.Windows.Forms.Label()
        Me.lklBuscarBilletes = New System.Windows.Forms.LinkLabel()
        Me.btnHabilitarImporte = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.dgvBilletes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsBillete.SuspendLayout()
        Me.gbxBillete.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvBilletes
        '
        Me.dgvBilletes.AllowUserToAddRows = False
        Me.dgvBilletes.AllowUserToDeleteRows = False
        Me.dgvBilletes.AllowUserToResizeRows = False
        Me.dgvBilletes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvBilletes.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgvBilletes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvBilletes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvBilletes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colNroSerie, Me.colDenominacion})
        Me.dgvBilletes.ContextMenuStrip = Me.cmsBillete
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvBilletes.DefaultCellStyle = DataGridViewCellStyle13
        Me.dgvBilletes.Location = New System.Drawing.Point(12, 127)
        Me.dgvBilletes.MultiSelect = False
        Me.dgvBilletes.Name = "dgvBilletes"
        Me.dgvBilletes.ReadOnly = True
        Me.dgvBilletes.RowHeadersVisible = False
        Me.dgvBilletes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvBilletes.Size = New System.Drawing.Size(292, 224)
        Me.dgvBilletes.TabIndex = 1
        '
        'colNroSerie
        '
        Me.colNroSerie.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colNroSerie.DataPropertyName = "nro_serie"
        Me.colNroSerie.HeaderText = "Nro de Serie"
        Me.colNroSerie.Name = "colNroSerie"
        Me.colNroSerie.ReadOnly = True
        '
        'colDenominacion
        '
        Me.colDenominacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colDenominacion.DataPropertyName = "denominacion"
        Me.colDenominacion.HeaderText = "Denominación"
        Me.colDenominacion.Name = "colDenominacion"
        Me.colDenominacion.ReadOnly = True
        '
        'cmsBillete
        '
        Me.cmsBillete.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnModificarBill, Me.btnQuitarBill})
        Me.cmsBillete.Name = "cmsBillete"
        Me.cmsBillete.Size = New System.Drawing.Size(126, 48)
        '
        'btnModificarBill
        '
        Me.btnModificarBill.Image = CType(resources.GetObject("btnModificarBill.Image"), System.Drawing.Image)
        Me.btnModificarBill.Name = "btnModificarBill"
        Me.btnModificarBill.Size = New System.Drawing.Size(125, 22)
        Me.btnModificarBill.Text = "Modificar"
        '
        'btnQuitarBill
        '
        Me.btnQuitarBill.Image = CType(resources.GetObject("btnQuitarBill.Image"), System.Drawing.Image)
        Me.btnQuitarBill.Name = "btnQuitarBill"
        Me.btnQuitarBill.Size = New System.Drawing.Size(125, 22)
        Me.btnQuitarBill.Text = "Quitar"
        '
        'gbxBillete
        '
        Me.gbxBillete.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxBillete.Controls.Add(Me.txtDenominacion)
        Me.gbxBillete.Controls.Add(Me.txtNroSerie)
        Me.gbxBillete.Controls.Add(Me.btnCancelarBill)
        Me.gbxBillete.Controls.Add(Me.btnAgregarBill)
        Me.gbxBillete.Controls.Add(Me.Label2)
        Me.gbxBillete.Controls.Add(Me.Label1)
        Me.gbxBillete.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxBillete.Location = New System.Drawing.Point(12, 12)
        Me.gbxBillete.Name = "gbxBillete"
        Me.gbxBillete.Size = New System.Drawing.Size(294, 96)
        Me.gbxBillete.TabIndex = 0
        Me.gbxBillete.TabStop = False
        Me.gbxBillete.Text = "Billetes (Dólar)"
        '
        'txtDenominacion
        '
        Me.txtDenominacion.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtDenominacion.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtDenominacion.Location = New System.Drawing.Point(105, 30)
        Me.txtDenominacion.Name = "txtDenominacion"
        Me.txtDenominacion.Size = New System.Drawing.Size(90, 21)
        Me.txtDenominacion.TabIndex = 1
        '
        'txtNroSerie
        '
        Me.txtNroSerie.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtNroSerie.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtNroSerie.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNroSerie.Location = New System.Drawing.Point(78, 57)
        Me.txtNroSerie.Name = "txtNroSerie"
        Me.txtNroSerie.Size = New System.Drawing.Size(117, 21)
        Me.txtNroSerie.TabIndex = 3
        '
        'btnCancelarBill
        '
        Me.btnCancelarBill.Image = CType(resources.GetObject("btnCancelarBill.Image"), System.Drawing.Image)
        Me.btnCancelarBill.Location = New System.Drawing.Point(245, 34)
        Me.btnCancelarBill.Name = "btnCancelarBill"
        Me.btnCancelarBill.Size = New System.Drawing.Size(38, 35)
        Me.btnCancelarBill.TabIndex = 5
        Me.btnCancelarBill.UseVisualStyleBackColor = True
        '
        'btnAgregarBill
        '
        Me.btnAgregarBill.Image = CType(resources.GetObject("btnAgregarBill.Image"), System.Drawing.Image)
        Me.btnAgregarBill.Location = New System.Drawing.Point(201, 34)
        Me.btnAgregarBill.Name = "btnAgregarBill"
        Me.btnAgregarBill.Size = New System.Drawing.Size(38, 35)
        Me.btnAgregarBill.TabIndex = 4
        Me.btnAgregarBill.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(6, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Denominación:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(6, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Nro Serie:"
        '
        'btnAceptar
        '
        Me.btnAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAceptar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAceptar.Location = New System.Drawing.Point(150, 390)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(75, 23)
        Me.btnAceptar.TabIndex = 5
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancelar.Location = New System.Drawing.Point(231, 390)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(75, 23)
        Me.btnCancelar.TabIndex = 6
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'lblCantidad
        '
        Me.lblCantidad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCantidad.AutoSize = True
        Me.lblCantidad.ForeColor = System.Drawing.Color.White
        Me.lblCantidad.Location = New System.Drawing.Point(9, 359)
        Me.lblCantidad.Name = "lblCantidad"
        Me.lblCantidad.Size = New System.Drawing.Size(63, 13)
        Me.lblCantidad.TabIndex = 2
        Me.lblCantidad.Text = "Cantidad:"
        '
        'lblTotal
        '
        Me.lblTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotal.AutoSize = True
        Me.lblTotal.ForeColor = System.Drawing.Color.White
        Me.lblTotal.Location = New System.Drawing.Point(9, 376)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(39, 13)
        Me.lblTotal.TabIndex = 3
        Me.lblTotal.Text = "Total:"
        '
        'lblDiferencia
        '
        Me.lblDiferencia.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDiferencia.ForeColor = System.Drawing.Color.White
        Me.lblDiferencia.Location = New System.Drawing.Point(132, 363)
        Me.lblDiferencia.Name = "lblDiferencia"
        Me.lblDiferencia.Size = New System.Drawing.Size(136, 13)
        Me.lblDiferencia.TabIndex = 4
        Me.lblDiferencia.Text = "Diferencia:"
        Me.lblDiferencia.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lklBuscarBilletes
        '
        Me.lklBuscarBilletes.AutoSize = True
        Me.lklBuscarBilletes.LinkColor = System.Drawing.Color.LightSteelBlue
        Me.lklBuscarBilletes.Location = New System.Drawing.Point(9, 111)
        Me.lklBuscarBilletes.Name = "lklBuscarBilletes"
        Me.lklBuscarBilletes.Size = New System.Drawing.Size(91, 13)
        Me.lklBuscarBilletes.TabIndex = 7
        Me.lklBuscarBilletes.TabStop = True
        Me.lklBuscarBilletes.Text = "Buscar Billetes"
        '
        'btnHabilitarImporte
        '
        Me.btnHabilitarImporte.Location = New System.Drawing.Point(274, 357)
        Me.btnHabilitarImporte.Name = "btnHabilitarImporte"
        Me.btnHabilitarImporte.Size = New System.Drawing.Size(30, 30)
        Me.btnHabilitarImporte.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.btnHabilitarImporte, "Autorizar Cambio de Importe")
        Me.btnHabilitarImporte.UseVisualStyleBackColor = True
        '
        'FrmBilletes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(316, 425)
        Me.Controls.Add(Me.btnHabilitarImporte)
        Me.Controls.Add(Me.lklBuscarBilletes)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.gbxBillete)
        Me.Controls.Add(Me.lblDiferencia)
        Me.Controls.Add(Me.dgvBilletes)
        Me.Controls.Add(Me.lblCantidad)
        Me.Controls.Add(Me.lblTotal)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FrmBilletes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Detalle de Billetes"
        CType(Me.dgvBilletes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsBillete.ResumeLayout(False)
        Me.gbxBillete.ResumeLayout(False)
        Me.gbxBillete.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvBilletes As System.Windows.Forms.DataGridView
    Friend WithEvents gbxBillete As System.Windows.Forms.GroupBox
    Friend WithEvents txtNroSerie As System.Windows.Forms.TextBox
    Friend WithEvents btnCancelarBill As System.Windows.Forms.Button
    Friend WithEvents btnAgregarBill As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents cmsBillete As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents colNroSerie As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDenominacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents btnModificarBill As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnQuitarBill As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtDenominacion As System.Windows.Forms.TextBox
    Friend WithEvents lblCantidad As System.Windows.Forms.Label
    Friend WithEvents lblDiferencia As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents lklBuscarBilletes As System.Windows.Forms.LinkLabel
    Friend WithEvents btnHabilitarImporte As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
