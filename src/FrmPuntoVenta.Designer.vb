<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPuntoVenta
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPuntoVenta))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNuevo = New System.Windows.Forms.ToolStripButton()
        Me.btnEditar = New System.Windows.Forms.ToolStripButton()
        Me.btnGuardar = New System.Windows.Forms.ToolStripButton()
        Me.btnCancelar = New System.Windows.Forms.ToolStripButton()
        Me.pnlPtoVta = New System.Windows.Forms.Panel()
        Me.txtOrden = New System.Windows.Forms.TextBox()
        Me.cbxTipoFactura = New System.Windows.Forms.ComboBox()
        Me.chkObservaciones = New System.Windows.Forms.CheckBox()
        Me.chkConciliado = New System.Windows.Forms.CheckBox()
        Me.chkBaja = New System.Windows.Forms.CheckBox()
        Me.tbxDescripcion = New System.Windows.Forms.TextBox()
        Me.lblTipoFactura = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbxMarca = New System.Windows.Forms.ComboBox()
        Me.chkFiscal = New System.Windows.Forms.CheckBox()
        Me.lblMarca = New System.Windows.Forms.Label()
        Me.tbxNumero = New System.Windows.Forms.TextBox()
        Me.lblOrden = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgvPto_Vta = New System.Windows.Forms.DataGridView()
        Me.colId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDescripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOrden = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSucursal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColMarca = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFiscal = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ColConciliado = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colBaja = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colAdicionales = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsPto = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EliminarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.erpError = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.erpWarning = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.gbxComprobantes = New System.Windows.Forms.GroupBox()
        Me.chkTodosComprob = New System.Windows.Forms.CheckBox()
        Me.chklComprobantes = New System.Windows.Forms.CheckedListBox()
        Me.lblAdicionales = New System.Windows.Forms.Label()
        Me.txtAdicionales = New System.Windows.Forms.TextBox()
        Me.ToolStrip1.SuspendLayout()
        Me.pnlPtoVta.SuspendLayout()
        CType(Me.dgvPto_Vta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsPto.SuspendLayout()
        CType(Me.erpError, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.erpWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxComprobantes.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNuevo, Me.btnEditar, Me.btnGuardar, Me.btnCancelar})
        Me.ToolStrip1.Location = New System.Drawing.Point(9, 228)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(615, 25)
        Me.ToolStrip1.TabIndex = 6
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
        'pnlPtoVta
        '
        Me.pnlPtoVta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPtoVta.BackColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.pnlPtoVta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPtoVta.Controls.Add(Me.gbxComprobantes)
        Me.pnlPtoVta.Controls.Add(Me.txtOrden)
        Me.pnlPtoVta.Controls.Add(Me.cbxTipoFactura)
        Me.pnlPtoVta.Controls.Add(Me.chkObservaciones)
        Me.pnlPtoVta.Controls.Add(Me.chkConciliado)
        Me.pnlPtoVta.Controls.Add(Me.txtAdicionales)
        Me.pnlPtoVta.Controls.Add(Me.lblAdicionales)
        Me.pnlPtoVta.Controls.Add(Me.chkBaja)
        Me.pnlPtoVta.Controls.Add(Me.tbxDescripcion)
        Me.pnlPtoVta.Controls.Add(Me.lblTipoFactura)
        Me.pnlPtoVta.Controls.Add(Me.Label3)
        Me.pnlPtoVta.Controls.Add(Me.cbxMarca)
        Me.pnlPtoVta.Controls.Add(Me.chkFiscal)
        Me.pnlPtoVta.Controls.Add(Me.lblMarca)
        Me.pnlPtoVta.Controls.Add(Me.tbxNumero)
        Me.pnlPtoVta.Controls.Add(Me.lblOrden)
        Me.pnlPtoVta.Controls.Add(Me.Label1)
        Me.pnlPtoVta.Location = New System.Drawing.Point(7, 255)
        Me.pnlPtoVta.Name = "pnlPtoVta"
        Me.pnlPtoVta.Size = New System.Drawing.Size(614, 219)
        Me.pnlPtoVta.TabIndex = 7
        '
        'txtOrden
        '
        Me.txtOrden.Location = New System.Drawing.Point(97, 57)
        Me.txtOrden.Name = "txtOrden"
        Me.txtOrden.Size = New System.Drawing.Size(76, 20)
        Me.txtOrden.TabIndex = 3
        '
        'cbxTipoFactura
        '
        Me.cbxTipoFactura.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxTipoFactura.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxTipoFactura.FormattingEnabled = True
        Me.cbxTipoFactura.Location = New System.Drawing.Point(388, 57)
        Me.cbxTipoFactura.Name = "cbxTipoFactura"
        Me.cbxTipoFactura.Size = New System.Drawing.Size(213, 21)
        Me.cbxTipoFactura.TabIndex = 8
        Me.cbxTipoFactura.Tag = "TIPO_FACTURA"
        Me.ToolTip1.SetToolTip(Me.cbxTipoFactura, "Tipo de factura que  maneja la fiscal")
        '
        'chkObservaciones
        '
        Me.chkObservaciones.AutoSize = True
        Me.chkObservaciones.ForeColor = System.Drawing.Color.White
        Me.chkObservaciones.Location = New System.Drawing.Point(419, 33)
        Me.chkObservaciones.Name = "chkObservaciones"
        Me.chkObservaciones.Size = New System.Drawing.Size(135, 17)
        Me.chkObservaciones.TabIndex = 7
        Me.chkObservaciones.Tag = "OBSERVACIONES"
        Me.chkObservaciones.Text = "Imprimir Observaciones"
        Me.ToolTip1.SetToolTip(Me.chkObservaciones, "Si se imprimen o no las observaciones en el comprobante de factura")
        Me.chkObservaciones.UseVisualStyleBackColor = True
        '
        'chkConciliado
        '
        Me.chkConciliado.AutoSize = True
        Me.chkConciliado.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkConciliado.ForeColor = System.Drawing.Color.Transparent
        Me.chkConciliado.Location = New System.Drawing.Point(435, 7)
        Me.chkConciliado.Name = "chkConciliado"
        Me.chkConciliado.Size = New System.Drawing.Size(75, 17)
        Me.chkConciliado.TabIndex = 5
        Me.chkConciliado.Text = "Conciliado"
        Me.chkConciliado.UseVisualStyleBackColor = True
        '
        'chkBaja
        '
        Me.chkBaja.AutoSize = True
        Me.chkBaja.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkBaja.ForeColor = System.Drawing.Color.Transparent
        Me.chkBaja.Location = New System.Drawing.Point(548, 7)
        Me.chkBaja.Name = "chkBaja"
        Me.chkBaja.Size = New System.Drawing.Size(47, 17)
        Me.chkBaja.TabIndex = 6
        Me.chkBaja.Text = "Baja"
        Me.chkBaja.UseVisualStyleBackColor = True
        '
        'tbxDescripcion
        '
        Me.tbxDescripcion.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tbxDescripcion.Location = New System.Drawing.Point(97, 31)
        Me.tbxDescripcion.Name = "tbxDescripcion"
        Me.tbxDescripcion.Size = New System.Drawing.Size(187, 20)
        Me.tbxDescripcion.TabIndex = 1
        '
        'lblTipoFactura
        '
        Me.lblTipoFactura.AutoSize = True
        Me.lblTipoFactura.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoFactura.ForeColor = System.Drawing.Color.White
        Me.lblTipoFactura.Location = New System.Drawing.Point(301, 60)
        Me.lblTipoFactura.Name = "lblTipoFactura"
        Me.lblTipoFactura.Size = New System.Drawing.Size(81, 13)
        Me.lblTipoFactura.TabIndex = 13
        Me.lblTipoFactura.Text = "Tipo Factura:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(13, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Descripción:"
        '
        'cbxMarca
        '
        Me.cbxMarca.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxMarca.FormattingEnabled = True
        Me.cbxMarca.Location = New System.Drawing.Point(97, 84)
        Me.cbxMarca.Name = "cbxMarca"
        Me.cbxMarca.Size = New System.Drawing.Size(187, 21)
        Me.cbxMarca.TabIndex = 2
        Me.cbxMarca.Visible = False
        '
        'chkFiscal
        '
        Me.chkFiscal.AutoSize = True
        Me.chkFiscal.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFiscal.ForeColor = System.Drawing.Color.Transparent
        Me.chkFiscal.Location = New System.Drawing.Point(334, 9)
        Me.chkFiscal.Name = "chkFiscal"
        Me.chkFiscal.Size = New System.Drawing.Size(68, 17)
        Me.chkFiscal.TabIndex = 4
        Me.chkFiscal.Text = "Es Fiscal"
        Me.chkFiscal.UseVisualStyleBackColor = True
        '
        'lblMarca
        '
        Me.lblMarca.AutoSize = True
        Me.lblMarca.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarca.ForeColor = System.Drawing.Color.White
        Me.lblMarca.Location = New System.Drawing.Point(6, 79)
        Me.lblMarca.Name = "lblMarca"
        Me.lblMarca.Size = New System.Drawing.Size(85, 26)
        Me.lblMarca.TabIndex = 10
        Me.lblMarca.Text = "Marca de la" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Registradora:"
        Me.lblMarca.Visible = False
        '
        'tbxNumero
        '
        Me.tbxNumero.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tbxNumero.Location = New System.Drawing.Point(97, 5)
        Me.tbxNumero.Name = "tbxNumero"
        Me.tbxNumero.Size = New System.Drawing.Size(187, 20)
        Me.tbxNumero.TabIndex = 0
        '
        'lblOrden
        '
        Me.lblOrden.AutoSize = True
        Me.lblOrden.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrden.ForeColor = System.Drawing.Color.White
        Me.lblOrden.Location = New System.Drawing.Point(44, 60)
        Me.lblOrden.Name = "lblOrden"
        Me.lblOrden.Size = New System.Drawing.Size(47, 13)
        Me.lblOrden.TabIndex = 0
        Me.lblOrden.Text = "Orden:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(34, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Número:"
        '
        'dgvPto_Vta
        '
        Me.dgvPto_Vta.AllowUserToAddRows = False
        Me.dgvPto_Vta.AllowUserToDeleteRows = False
        Me.dgvPto_Vta.AllowUserToResizeRows = False
        Me.dgvPto_Vta.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvPto_Vta.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgvPto_Vta.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvPto_Vta.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPto_Vta.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colId, Me.DataGridViewTextBoxColumn6, Me.colDescripcion, Me.colOrden, Me.colSucursal, Me.ColMarca, Me.colFiscal, Me.ColConciliado, Me.colBaja, Me.colAdicionales})
        Me.dgvPto_Vta.ContextMenuStrip = Me.cmsPto
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPto_Vta.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvPto_Vta.Location = New System.Drawing.Point(12, 12)
        Me.dgvPto_Vta.MultiSelect = False
        Me.dgvPto_Vta.Name = "dgvPto_Vta"
        Me.dgvPto_Vta.ReadOnly = True
        Me.dgvPto_Vta.RowHeadersVisible = False
        Me.dgvPto_Vta.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPto_Vta.Size = New System.Drawing.Size(609, 213)
        Me.dgvPto_Vta.TabIndex = 174
        '
        'colId
        '
        Me.colId.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colId.DataPropertyName = "id"
        Me.colId.HeaderText = "ID"
        Me.colId.Name = "colId"
        Me.colId.ReadOnly = True
        Me.colId.Width = 43
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "nro"
        Me.DataGridViewTextBoxColumn6.HeaderText = "Numero"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Width = 70
        '
        'colDescripcion
        '
        Me.colDescripcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colDescripcion.DataPropertyName = "descripcion"
        Me.colDescripcion.HeaderText = "Descripocion"
        Me.colDescripcion.Name = "colDescripcion"
        Me.colDescripcion.ReadOnly = True
        Me.colDescripcion.Width = 94
        '
        'colOrden
        '
        Me.colOrden.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colOrden.DataPropertyName = "orden"
        Me.colOrden.HeaderText = "Orden"
        Me.colOrden.Name = "colOrden"
        Me.colOrden.ReadOnly = True
        Me.colOrden.Width = 61
        '
        'colSucursal
        '
        Me.colSucursal.DataPropertyName = "v_sucursal"
        Me.colSucursal.HeaderText = "Sucursal"
        Me.colSucursal.Name = "colSucursal"
        Me.colSucursal.ReadOnly = True
        Me.colSucursal.Visible = False
        '
        'ColMarca
        '
        Me.ColMarca.DataPropertyName = "v_Marca"
        Me.ColMarca.HeaderText = "Marca"
        Me.ColMarca.Name = "ColMarca"
        Me.ColMarca.ReadOnly = True
        Me.ColMarca.Visible = False
        '
        'colFiscal
        '
        Me.colFiscal.DataPropertyName = "vEsFiscal"
        Me.colFiscal.FalseValue = "0"
        Me.colFiscal.HeaderText = "Fiscal"
        Me.colFiscal.Name = "colFiscal"
        Me.colFiscal.ReadOnly = True
        Me.colFiscal.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colFiscal.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colFiscal.TrueValue = "1"
        Me.colFiscal.Width = 85
        '
        'ColConciliado
        '
        Me.ColConciliado.DataPropertyName = "conciliado"
        Me.ColConciliado.HeaderText = "Conciliado"
        Me.ColConciliado.Name = "ColConciliado"
        Me.ColConciliado.ReadOnly = True
        Me.ColConciliado.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColConciliado.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colBaja
        '
        Me.colBaja.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colBaja.DataPropertyName = "v_Baja"
        Me.colBaja.HeaderText = "Baja"
        Me.colBaja.Name = "colBaja"
        Me.colBaja.ReadOnly = True
        Me.colBaja.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colBaja.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colBaja.Width = 53
        '
        'colAdicionales
        '
        Me.colAdicionales.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colAdicionales.DataPropertyName = "adicionales"
        Me.colAdicionales.HeaderText = "Adicionales"
        Me.colAdicionales.Name = "colAdicionales"
        Me.colAdicionales.ReadOnly = True
        Me.colAdicionales.Width = 86
        '
        'cmsPto
        '
        Me.cmsPto.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EliminarToolStripMenuItem})
        Me.cmsPto.Name = "cmsPto"
        Me.cmsPto.Size = New System.Drawing.Size(118, 26)
        '
        'EliminarToolStripMenuItem
        '
        Me.EliminarToolStripMenuItem.Name = "EliminarToolStripMenuItem"
        Me.EliminarToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.EliminarToolStripMenuItem.Text = "Eliminar"
        '
        'erpError
        '
        Me.erpError.ContainerControl = Me
        '
        'erpWarning
        '
        Me.erpWarning.ContainerControl = Me
        Me.erpWarning.Icon = CType(resources.GetObject("erpWarning.Icon"), System.Drawing.Icon)
        '
        'gbxComprobantes
        '
        Me.gbxComprobantes.Controls.Add(Me.chklComprobantes)
        Me.gbxComprobantes.Controls.Add(Me.chkTodosComprob)
        Me.gbxComprobantes.ForeColor = System.Drawing.Color.White
        Me.gbxComprobantes.Location = New System.Drawing.Point(322, 84)
        Me.gbxComprobantes.Name = "gbxComprobantes"
        Me.gbxComprobantes.Size = New System.Drawing.Size(279, 123)
        Me.gbxComprobantes.TabIndex = 21
        Me.gbxComprobantes.TabStop = False
        Me.gbxComprobantes.Text = "Comprobantes"
        '
        'chkTodosComprob
        '
        Me.chkTodosComprob.AutoSize = True
        Me.chkTodosComprob.ForeColor = System.Drawing.Color.White
        Me.chkTodosComprob.Location = New System.Drawing.Point(6, 19)
        Me.chkTodosComprob.Name = "chkTodosComprob"
        Me.chkTodosComprob.Size = New System.Drawing.Size(110, 17)
        Me.chkTodosComprob.TabIndex = 1
        Me.chkTodosComprob.Text = "Seleccionar Todo"
        Me.chkTodosComprob.UseVisualStyleBackColor = True
        '
        'chklComprobantes
        '
        Me.chklComprobantes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chklComprobantes.CheckOnClick = True
        Me.chklComprobantes.FormattingEnabled = True
        Me.chklComprobantes.Location = New System.Drawing.Point(6, 39)
        Me.chklComprobantes.Name = "chklComprobantes"
        Me.chklComprobantes.Size = New System.Drawing.Size(267, 79)
        Me.chklComprobantes.TabIndex = 2
        '
        'lblAdicionales
        '
        Me.lblAdicionales.AutoSize = True
        Me.lblAdicionales.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdicionales.ForeColor = System.Drawing.Color.White
        Me.lblAdicionales.Location = New System.Drawing.Point(15, 127)
        Me.lblAdicionales.Name = "lblAdicionales"
        Me.lblAdicionales.Size = New System.Drawing.Size(76, 13)
        Me.lblAdicionales.TabIndex = 20
        Me.lblAdicionales.Text = "Adicionales:"
        Me.lblAdicionales.Visible = False
        '
        'txtAdicionales
        '
        Me.txtAdicionales.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtAdicionales.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAdicionales.Location = New System.Drawing.Point(97, 111)
        Me.txtAdicionales.Multiline = True
        Me.txtAdicionales.Name = "txtAdicionales"
        Me.txtAdicionales.Size = New System.Drawing.Size(187, 96)
        Me.txtAdicionales.TabIndex = 9
        Me.txtAdicionales.Visible = False
        '
        'FrmPuntoVenta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(633, 486)
        Me.Controls.Add(Me.pnlPtoVta)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.dgvPto_Vta)
        Me.Name = "FrmPuntoVenta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Puntos de Venta"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.pnlPtoVta.ResumeLayout(False)
        Me.pnlPtoVta.PerformLayout()
        CType(Me.dgvPto_Vta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsPto.ResumeLayout(False)
        CType(Me.erpError, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.erpWarning, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxComprobantes.ResumeLayout(False)
        Me.gbxComprobantes.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNuevo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEditar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnGuardar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancelar As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnlPtoVta As System.Windows.Forms.Panel
    Friend WithEvents tbxDescripcion As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbxMarca As System.Windows.Forms.ComboBox
    Friend WithEvents lblMarca As System.Windows.Forms.Label
    Friend WithEvents tbxNumero As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgvPto_Vta As System.Windows.Forms.DataGridView
    Friend WithEvents chkFiscal As System.Windows.Forms.CheckBox
    Friend WithEvents erpError As System.Windows.Forms.ErrorProvider
    Friend WithEvents cmsPto As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents EliminarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkBaja As System.Windows.Forms.CheckBox
    Friend WithEvents chkConciliado As System.Windows.Forms.CheckBox
    Friend WithEvents cbxTipoFactura As System.Windows.Forms.ComboBox
    Friend WithEvents chkObservaciones As System.Windows.Forms.CheckBox
    Friend WithEvents lblTipoFactura As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents erpWarning As System.Windows.Forms.ErrorProvider
    Friend WithEvents txtOrden As System.Windows.Forms.TextBox
    Friend WithEvents lblOrden As System.Windows.Forms.Label
    Friend WithEvents colId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDescripcion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colOrden As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSucursal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColMarca As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFiscal As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ColConciliado As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colBaja As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colAdicionales As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gbxComprobantes As System.Windows.Forms.GroupBox
    Friend WithEvents chkTodosComprob As System.Windows.Forms.CheckBox
    Friend WithEvents chklComprobantes As System.Windows.Forms.CheckedListBox
    Friend WithEvents txtAdicionales As System.Windows.Forms.TextBox
    Friend WithEvents lblAdicionales As System.Windows.Forms.Label
End Class
