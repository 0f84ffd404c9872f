<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMaterial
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
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMaterial))
        Me.dgvMaterial = New System.Windows.Forms.DataGridView()
        Me.ocupacionDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Tipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Moneda = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CotizacionDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codificaDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colVAplicables = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.txtbuscar = New System.Windows.Forms.ToolStripTextBox()
        Me.btnBuscar = New System.Windows.Forms.ToolStripButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNuevo = New System.Windows.Forms.ToolStripButton()
        Me.btnEditar = New System.Windows.Forms.ToolStripButton()
        Me.btnGuardar = New System.Windows.Forms.ToolStripButton()
        Me.btnCancelar = New System.Windows.Forms.ToolStripButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.clbAplicable = New System.Windows.Forms.CheckedListBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pnlUtilidad = New System.Windows.Forms.Panel()
        Me.btnAgregarUtilidad = New System.Windows.Forms.Button()
        Me.txtUtilidad = New System.Windows.Forms.TextBox()
        Me.txtCantidadHasta = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dgvUtilidades = New System.Windows.Forms.DataGridView()
        Me.colUtCantidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUtUtilidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsUtilidad = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnQuitarUtilidad = New System.Windows.Forms.ToolStripMenuItem()
        Me.cbxTipo = New System.Windows.Forms.ComboBox()
        Me.lblAplicable = New System.Windows.Forms.Label()
        Me.lblTipo = New System.Windows.Forms.Label()
        Me.chkCodifica = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblCotizacion = New System.Windows.Forms.Label()
        Me.cbxMoneda = New System.Windows.Forms.ComboBox()
        Me.lblMoneda = New System.Windows.Forms.Label()
        Me.txtMaterial = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        CType(Me.dgvMaterial, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlUtilidad.SuspendLayout()
        CType(Me.dgvUtilidades, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsUtilidad.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvMaterial
        '
        Me.dgvMaterial.AllowUserToAddRows = False
        Me.dgvMaterial.AllowUserToDeleteRows = False
        Me.dgvMaterial.AllowUserToOrderColumns = True
        Me.dgvMaterial.AllowUserToResizeRows = False
        Me.dgvMaterial.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvMaterial.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvMaterial.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgvMaterial.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvMaterial.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ocupacionDataGridView, Me.Tipo, Me.Moneda, Me.CotizacionDataGridView, Me.codificaDataGridView, Me.colVAplicables})
        Me.dgvMaterial.Location = New System.Drawing.Point(0, 28)
        Me.dgvMaterial.Name = "dgvMaterial"
        Me.dgvMaterial.ReadOnly = True
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMaterial.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.dgvMaterial.RowHeadersVisible = False
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.dgvMaterial.RowsDefaultCellStyle = DataGridViewCellStyle8
        Me.dgvMaterial.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvMaterial.Size = New System.Drawing.Size(591, 196)
        Me.dgvMaterial.TabIndex = 1
        '
        'ocupacionDataGridView
        '
        Me.ocupacionDataGridView.DataPropertyName = "material"
        Me.ocupacionDataGridView.HeaderText = "Material"
        Me.ocupacionDataGridView.Name = "ocupacionDataGridView"
        Me.ocupacionDataGridView.ReadOnly = True
        Me.ocupacionDataGridView.Width = 77
        '
        'Tipo
        '
        Me.Tipo.DataPropertyName = "tipo"
        Me.Tipo.HeaderText = "Tipo"
        Me.Tipo.Name = "Tipo"
        Me.Tipo.ReadOnly = True
        Me.Tipo.Width = 56
        '
        'Moneda
        '
        Me.Moneda.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Moneda.DataPropertyName = "v_moneda"
        Me.Moneda.HeaderText = "Moneda"
        Me.Moneda.Name = "Moneda"
        Me.Moneda.ReadOnly = True
        Me.Moneda.Width = 160
        '
        'CotizacionDataGridView
        '
        Me.CotizacionDataGridView.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.CotizacionDataGridView.DataPropertyName = "v_cotizacion"
        Me.CotizacionDataGridView.HeaderText = "Cotizacion"
        Me.CotizacionDataGridView.Name = "CotizacionDataGridView"
        Me.CotizacionDataGridView.ReadOnly = True
        Me.CotizacionDataGridView.Width = 91
        '
        'codificaDataGridView
        '
        Me.codificaDataGridView.DataPropertyName = "codifica"
        Me.codificaDataGridView.HeaderText = "Codifica"
        Me.codificaDataGridView.Name = "codificaDataGridView"
        Me.codificaDataGridView.ReadOnly = True
        Me.codificaDataGridView.Width = 78
        '
        'colVAplicables
        '
        Me.colVAplicables.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colVAplicables.DataPropertyName = "vAplicables"
        Me.colVAplicables.HeaderText = "Aplicable a"
        Me.colVAplicables.Name = "colVAplicables"
        Me.colVAplicables.ReadOnly = True
        Me.colVAplicables.Width = 94
        '
        'ToolStrip2
        '
        Me.ToolStrip2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txtbuscar, Me.btnBuscar})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(591, 25)
        Me.ToolStrip2.TabIndex = 0
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'txtbuscar
        '
        Me.txtbuscar.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtbuscar.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtbuscar.ForeColor = System.Drawing.Color.Black
        Me.txtbuscar.Name = "txtbuscar"
        Me.txtbuscar.Size = New System.Drawing.Size(233, 25)
        ' Mono sizes a tool-strip text box by its text: the minimum keeps the width above.
        Me.txtbuscar.TextBox.MinimumSize = Me.txtbuscar.Size
        '
        'btnBuscar
        '
        Me.btnBuscar.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnBuscar.ForeColor = System.Drawing.SystemColors.MenuText
        Me.btnBuscar.Image = CType(resources.GetObject("btnBuscar.Image"), System.Drawing.Image)
        Me.btnBuscar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBuscar.Name = "btnBuscar"
        Me.btnBuscar.Size = New System.Drawing.Size(62, 22)
        Me.btnBuscar.Text = "Buscar"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.Panel1.Controls.Add(Me.ToolStrip1)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Location = New System.Drawing.Point(3, 230)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(588, 205)
        Me.Panel1.TabIndex = 11
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStrip1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNuevo, Me.btnEditar, Me.btnGuardar, Me.btnCancelar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(588, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNuevo
        '
        Me.btnNuevo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNuevo.Image = CType(resources.GetObject("btnNuevo.Image"), System.Drawing.Image)
        Me.btnNuevo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNuevo.Name = "btnNuevo"
        Me.btnNuevo.Size = New System.Drawing.Size(67, 22)
        Me.btnNuevo.Text = "&Nuevo"
        '
        'btnEditar
        '
        Me.btnEditar.Enabled = False
        Me.btnEditar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnEditar.Image = CType(resources.GetObject("btnEditar.Image"), System.Drawing.Image)
        Me.btnEditar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEditar.Name = "btnEditar"
        Me.btnEditar.Size = New System.Drawing.Size(82, 22)
        Me.btnEditar.Text = "&Modificar"
        '
        'btnGuardar
        '
        Me.btnGuardar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnGuardar.Image = CType(resources.GetObject("btnGuardar.Image"), System.Drawing.Image)
        Me.btnGuardar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(78, 22)
        Me.btnGuardar.Text = "&Guardar"
        '
        'btnCancelar
        '
        Me.btnCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancelar.Image = CType(resources.GetObject("btnCancelar.Image"), System.Drawing.Image)
        Me.btnCancelar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(82, 22)
        Me.btnCancelar.Text = "&Cancelar"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.clbAplicable)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.pnlUtilidad)
        Me.Panel2.Controls.Add(Me.dgvUtilidades)
        Me.Panel2.Controls.Add(Me.cbxTipo)
        Me.Panel2.Controls.Add(Me.lblAplicable)
        Me.Panel2.Controls.Add(Me.lblTipo)
        Me.Panel2.Controls.Add(Me.chkCodifica)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.lblCotizacion)
        Me.Panel2.Controls.Add(Me.cbxMoneda)
        Me.Panel2.Controls.Add(Me.lblMoneda)
        Me.Panel2.Controls.Add(Me.txtMaterial)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(3, 28)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(585, 174)
        Me.Panel2.TabIndex = 1
        '
        'clbAplicable
        '
        Me.clbAplicable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.clbAplicable.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.clbAplicable.CheckOnClick = True
        Me.clbAplicable.FormattingEnabled = True
        Me.clbAplicable.Location = New System.Drawing.Point(83, 117)
        Me.clbAplicable.Name = "clbAplicable"
        Me.clbAplicable.Size = New System.Drawing.Size(190, 48)
        Me.clbAplicable.TabIndex = 180
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(295, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(126, 13)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Rangos de Utilidades"
        '
        'pnlUtilidad
        '
        Me.pnlUtilidad.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlUtilidad.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.pnlUtilidad.Controls.Add(Me.btnAgregarUtilidad)
        Me.pnlUtilidad.Controls.Add(Me.txtUtilidad)
        Me.pnlUtilidad.Controls.Add(Me.txtCantidadHasta)
        Me.pnlUtilidad.Controls.Add(Me.Label4)
        Me.pnlUtilidad.Controls.Add(Me.Label3)
        Me.pnlUtilidad.Location = New System.Drawing.Point(279, 7)
        Me.pnlUtilidad.Name = "pnlUtilidad"
        Me.pnlUtilidad.Size = New System.Drawing.Size(293, 43)
        Me.pnlUtilidad.TabIndex = 5
        '
        'btnAgregarUtilidad
        '
        Me.btnAgregarUtilidad.Image = My.Resources.add
        Me.btnAgregarUtilidad.Location = New System.Drawing.Point(248, 8)
        Me.btnAgregarUtilidad.Name = "btnAgregarUtilidad"
        Me.btnAgregarUtilidad.Size = New System.Drawing.Size(30, 30)
        Me.btnAgregarUtilidad.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.btnAgregarUtilidad, "Agregar Utilidad")
        Me.btnAgregarUtilidad.UseVisualStyleBackColor = True
        '
        'txtUtilidad
        '
        Me.txtUtilidad.Location = New System.Drawing.Point(185, 14)
        Me.txtUtilidad.Name = "txtUtilidad"
        Me.txtUtilidad.Size = New System.Drawing.Size(49, 21)
        Me.txtUtilidad.TabIndex = 3
        '
        'txtCantidadHasta
        '
        Me.txtCantidadHasta.Location = New System.Drawing.Point(60, 14)
        Me.txtCantidadHasta.Name = "txtCantidadHasta"
        Me.txtCantidadHasta.Size = New System.Drawing.Size(49, 21)
        Me.txtCantidadHasta.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(125, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Utilidad:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(10, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Hasta:"
        '
        'dgvUtilidades
        '
        Me.dgvUtilidades.AllowUserToAddRows = False
        Me.dgvUtilidades.AllowUserToDeleteRows = False
        Me.dgvUtilidades.AllowUserToResizeRows = False
        Me.dgvUtilidades.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvUtilidades.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvUtilidades.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgvUtilidades.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvUtilidades.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colUtCantidad, Me.colUtUtilidad})
        Me.dgvUtilidades.ContextMenuStrip = Me.cmsUtilidad
        Me.dgvUtilidades.Location = New System.Drawing.Point(279, 56)
        Me.dgvUtilidades.Name = "dgvUtilidades"
        Me.dgvUtilidades.ReadOnly = True
        Me.dgvUtilidades.RowHeadersVisible = False
        Me.dgvUtilidades.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvUtilidades.Size = New System.Drawing.Size(293, 109)
        Me.dgvUtilidades.TabIndex = 6
        '
        'colUtCantidad
        '
        Me.colUtCantidad.DataPropertyName = "cantidad_hasta"
        Me.colUtCantidad.HeaderText = "Hasta"
        Me.colUtCantidad.Name = "colUtCantidad"
        Me.colUtCantidad.ReadOnly = True
        Me.colUtCantidad.Width = 64
        '
        'colUtUtilidad
        '
        Me.colUtUtilidad.DataPropertyName = "utilidad"
        Me.colUtUtilidad.HeaderText = "Utilidad"
        Me.colUtUtilidad.Name = "colUtUtilidad"
        Me.colUtUtilidad.ReadOnly = True
        Me.colUtUtilidad.Width = 74
        '
        'cmsUtilidad
        '
        Me.cmsUtilidad.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnQuitarUtilidad})
        Me.cmsUtilidad.Name = "cmsUtilidad"
        Me.cmsUtilidad.Size = New System.Drawing.Size(108, 26)
        '
        'btnQuitarUtilidad
        '
        Me.btnQuitarUtilidad.Name = "btnQuitarUtilidad"
        Me.btnQuitarUtilidad.Size = New System.Drawing.Size(107, 22)
        Me.btnQuitarUtilidad.Text = "Quitar"
        '
        'cbxTipo
        '
        Me.cbxTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxTipo.FormattingEnabled = True
        Me.cbxTipo.Location = New System.Drawing.Point(83, 61)
        Me.cbxTipo.Name = "cbxTipo"
        Me.cbxTipo.Size = New System.Drawing.Size(190, 21)
        Me.cbxTipo.TabIndex = 2
        '
        'lblAplicable
        '
        Me.lblAplicable.AutoSize = True
        Me.lblAplicable.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAplicable.ForeColor = System.Drawing.Color.White
        Me.lblAplicable.Location = New System.Drawing.Point(0, 117)
        Me.lblAplicable.Name = "lblAplicable"
        Me.lblAplicable.Size = New System.Drawing.Size(74, 13)
        Me.lblAplicable.TabIndex = 12
        Me.lblAplicable.Text = "Aplicable a:"
        '
        'lblTipo
        '
        Me.lblTipo.AutoSize = True
        Me.lblTipo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipo.ForeColor = System.Drawing.Color.White
        Me.lblTipo.Location = New System.Drawing.Point(38, 64)
        Me.lblTipo.Name = "lblTipo"
        Me.lblTipo.Size = New System.Drawing.Size(36, 13)
        Me.lblTipo.TabIndex = 12
        Me.lblTipo.Text = "Tipo:"
        '
        'chkCodifica
        '
        Me.chkCodifica.AutoSize = True
        Me.chkCodifica.ForeColor = System.Drawing.Color.White
        Me.chkCodifica.Location = New System.Drawing.Point(201, 93)
        Me.chkCodifica.Name = "chkCodifica"
        Me.chkCodifica.Size = New System.Drawing.Size(72, 17)
        Me.chkCodifica.TabIndex = 4
        Me.chkCodifica.Text = "Codifica"
        Me.chkCodifica.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(3, 94)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Cotización:"
        '
        'lblCotizacion
        '
        Me.lblCotizacion.AutoEllipsis = True
        Me.lblCotizacion.ForeColor = System.Drawing.Color.White
        Me.lblCotizacion.Location = New System.Drawing.Point(80, 94)
        Me.lblCotizacion.Name = "lblCotizacion"
        Me.lblCotizacion.Size = New System.Drawing.Size(115, 13)
        Me.lblCotizacion.TabIndex = 3
        Me.lblCotizacion.Text = "(Cotización)"
        '
        'cbxMoneda
        '
        Me.cbxMoneda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxMoneda.FormattingEnabled = True
        Me.cbxMoneda.Location = New System.Drawing.Point(83, 34)
        Me.cbxMoneda.Name = "cbxMoneda"
        Me.cbxMoneda.Size = New System.Drawing.Size(190, 21)
        Me.cbxMoneda.TabIndex = 1
        '
        'lblMoneda
        '
        Me.lblMoneda.AutoSize = True
        Me.lblMoneda.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMoneda.ForeColor = System.Drawing.Color.White
        Me.lblMoneda.Location = New System.Drawing.Point(18, 37)
        Me.lblMoneda.Name = "lblMoneda"
        Me.lblMoneda.Size = New System.Drawing.Size(56, 13)
        Me.lblMoneda.TabIndex = 2
        Me.lblMoneda.Text = "Moneda:"
        '
        'txtMaterial
        '
        Me.txtMaterial.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMaterial.Location = New System.Drawing.Point(83, 7)
        Me.txtMaterial.Name = "txtMaterial"
        Me.txtMaterial.Size = New System.Drawing.Size(190, 21)
        Me.txtMaterial.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(17, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Material:"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'FrmMaterial
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(591, 436)
        Me.Controls.Add(Me.dgvMaterial)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FrmMaterial"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Materiales"
        CType(Me.dgvMaterial, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlUtilidad.ResumeLayout(False)
        Me.pnlUtilidad.PerformLayout()
        CType(Me.dgvUtilidades, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsUtilidad.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvMaterial As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents txtbuscar As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents btnBuscar As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNuevo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEditar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnGuardar As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtMaterial As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblMoneda As System.Windows.Forms.Label
    Friend WithEvents btnCancelar As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblCotizacion As System.Windows.Forms.Label
    Friend WithEvents cbxMoneda As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkCodifica As System.Windows.Forms.CheckBox
    Friend WithEvents cbxTipo As System.Windows.Forms.ComboBox
    Friend WithEvents lblTipo As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents pnlUtilidad As System.Windows.Forms.Panel
    Friend WithEvents btnAgregarUtilidad As System.Windows.Forms.Button
    Friend WithEvents txtUtilidad As System.Windows.Forms.TextBox
    Friend WithEvents txtCantidadHasta As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dgvUtilidades As System.Windows.Forms.DataGridView
    Friend WithEvents colUtCantidad As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUtUtilidad As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmsUtilidad As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnQuitarUtilidad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents lblAplicable As System.Windows.Forms.Label
    Friend WithEvents clbAplicable As System.Windows.Forms.CheckedListBox
    Friend WithEvents ocupacionDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tipo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Moneda As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CotizacionDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codificaDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colVAplicables As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
