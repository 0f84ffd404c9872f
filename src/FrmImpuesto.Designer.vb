<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmImpuesto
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmImpuesto))
        Me.dgvImpuesto = New System.Windows.Forms.DataGridView()
        Me.cmsLineas = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ModificarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.gbxImpuesto = New System.Windows.Forms.GroupBox()
        Me.cbxGrupo = New System.Windows.Forms.ComboBox()
        Me.nudOrden = New System.Windows.Forms.NumericUpDown()
        Me.cbxBase = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbxTipo = New System.Windows.Forms.ComboBox()
        Me.txtValor = New System.Windows.Forms.TextBox()
        Me.btnBuscarCuenta = New System.Windows.Forms.Button()
        Me.lblCuenta = New System.Windows.Forms.Label()
        Me.labelCuenta = New System.Windows.Forms.Label()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.lblNroorden = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.txtNombreBus = New System.Windows.Forms.ToolStripTextBox()
        Me.buscarImpuestos = New System.Windows.Forms.ToolStripButton()
        Me.errorP = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.tsAutorizaciones = New System.Windows.Forms.ToolStrip()
        Me.btnAgregar = New System.Windows.Forms.ToolStripButton()
        Me.btnModificar = New System.Windows.Forms.ToolStripButton()
        Me.btnBorrar = New System.Windows.Forms.ToolStripButton()
        Me.btnGuardar = New System.Windows.Forms.ToolStripButton()
        Me.btnCancelar = New System.Windows.Forms.ToolStripButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.colOrden = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cantidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colGrupo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBaseCalculo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalLinea = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCuentaId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgvImpuesto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsLineas.SuspendLayout()
        Me.gbxImpuesto.SuspendLayout()
        CType(Me.nudOrden, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.errorP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsAutorizaciones.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvImpuesto
        '
        Me.dgvImpuesto.AllowUserToAddRows = False
        Me.dgvImpuesto.AllowUserToDeleteRows = False
        Me.dgvImpuesto.AllowUserToOrderColumns = True
        Me.dgvImpuesto.AllowUserToResizeRows = False
        Me.dgvImpuesto.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgvImpuesto.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvImpuesto.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgvImpuesto.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colOrden, Me.DataGridViewTextBoxColumn7, Me.Cantidad, Me.colGrupo, Me.colBaseCalculo, Me.DataGridViewTextBoxColumn1, Me.TotalLinea, Me.colCuentaId})
        Me.dgvImpuesto.ContextMenuStrip = Me.cmsLineas
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvImpuesto.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgvImpuesto.GridColor = System.Drawing.Color.White
        Me.dgvImpuesto.Location = New System.Drawing.Point(12, 28)
        Me.dgvImpuesto.MultiSelect = False
        Me.dgvImpuesto.Name = "dgvImpuesto"
        Me.dgvImpuesto.ReadOnly = True
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvImpuesto.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvImpuesto.RowHeadersVisible = False
        Me.dgvImpuesto.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvImpuesto.Size = New System.Drawing.Size(426, 243)
        Me.dgvImpuesto.TabIndex = 0
        '
        'cmsLineas
        '
        Me.cmsLineas.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ModificarToolStripMenuItem, Me.EliminarToolStripMenuItem})
        Me.cmsLineas.Name = "cmsLineas"
        Me.cmsLineas.Size = New System.Drawing.Size(126, 48)
        '
        'ModificarToolStripMenuItem
        '
        Me.ModificarToolStripMenuItem.Name = "ModificarToolStripMenuItem"
        Me.ModificarToolStripMenuItem.Size = New System.Drawing.Size(125, 22)
        Me.ModificarToolStripMenuItem.Text = "Modificar"
        '
        'EliminarToolStripMenuItem
        '
        Me.EliminarToolStripMenuItem.Name = "EliminarToolStripMenuItem"
        Me.EliminarToolStripMenuItem.Size = New System.Drawing.Size(125, 22)
        Me.EliminarToolStripMenuItem.Text = "Eliminar"
        '
        'gbxImpuesto
        '
        Me.gbxImpuesto.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxImpuesto.Controls.Add(Me.cbxGrupo)
        Me.gbxImpuesto.Controls.Add(Me.nudOrden)
        Me.gbxImpuesto.Controls.Add(Me.cbxBase)
        Me.gbxImpuesto.Controls.Add(Me.Label1)
        Me.gbxImpuesto.Controls.Add(Me.cbxTipo)
        Me.gbxImpuesto.Controls.Add(Me.txtValor)
        Me.gbxImpuesto.Controls.Add(Me.btnBuscarCuenta)
        Me.gbxImpuesto.Controls.Add(Me.lblCuenta)
        Me.gbxImpuesto.Controls.Add(Me.labelCuenta)
        Me.gbxImpuesto.Controls.Add(Me.txtNombre)
        Me.gbxImpuesto.Controls.Add(Me.lblNroorden)
        Me.gbxImpuesto.Controls.Add(Me.Label3)
        Me.gbxImpuesto.Controls.Add(Me.Label5)
        Me.gbxImpuesto.Controls.Add(Me.Label2)
        Me.gbxImpuesto.Controls.Add(Me.Label4)
        Me.gbxImpuesto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxImpuesto.Location = New System.Drawing.Point(13, 307)
        Me.gbxImpuesto.Name = "gbxImpuesto"
        Me.gbxImpuesto.Size = New System.Drawing.Size(425, 142)
        Me.gbxImpuesto.TabIndex = 2
        Me.gbxImpuesto.TabStop = False
        Me.gbxImpuesto.Text = "Datos Impuesto"
        '
        'cbxGrupo
        '
        Me.cbxGrupo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxGrupo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxGrupo.DropDownWidth = 220
        Me.cbxGrupo.FormattingEnabled = True
        Me.cbxGrupo.Location = New System.Drawing.Point(294, 48)
        Me.cbxGrupo.Name = "cbxGrupo"
        Me.cbxGrupo.Size = New System.Drawing.Size(125, 21)
        Me.cbxGrupo.TabIndex = 5
        '
        'nudOrden
        '
        Me.nudOrden.Location = New System.Drawing.Point(236, 106)
        Me.nudOrden.Name = "nudOrden"
        Me.nudOrden.Size = New System.Drawing.Size(57, 21)
        Me.nudOrden.TabIndex = 14
        '
        'cbxBase
        '
        Me.cbxBase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxBase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxBase.DropDownWidth = 220
        Me.cbxBase.FormattingEnabled = True
        Me.cbxBase.Location = New System.Drawing.Point(98, 75)
        Me.cbxBase.Name = "cbxBase"
        Me.cbxBase.Size = New System.Drawing.Size(132, 21)
        Me.cbxBase.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(6, 78)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Base Cálculo:"
        '
        'cbxTipo
        '
        Me.cbxTipo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxTipo.DropDownWidth = 220
        Me.cbxTipo.FormattingEnabled = True
        Me.cbxTipo.Location = New System.Drawing.Point(98, 48)
        Me.cbxTipo.Name = "cbxTipo"
        Me.cbxTipo.Size = New System.Drawing.Size(132, 21)
        Me.cbxTipo.TabIndex = 3
        '
        'txtValor
        '
        Me.txtValor.Location = New System.Drawing.Point(98, 106)
        Me.txtValor.Name = "txtValor"
        Me.txtValor.Size = New System.Drawing.Size(59, 21)
        Me.txtValor.TabIndex = 12
        '
        'btnBuscarCuenta
        '
        Me.btnBuscarCuenta.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBuscarCuenta.Image = CType(resources.GetObject("btnBuscarCuenta.Image"), System.Drawing.Image)
        Me.btnBuscarCuenta.Location = New System.Drawing.Point(393, 72)
        Me.btnBuscarCuenta.Name = "btnBuscarCuenta"
        Me.btnBuscarCuenta.Size = New System.Drawing.Size(26, 26)
        Me.btnBuscarCuenta.TabIndex = 10
        Me.btnBuscarCuenta.UseVisualStyleBackColor = True
        '
        'lblCuenta
        '
        Me.lblCuenta.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCuenta.AutoEllipsis = True
        Me.lblCuenta.ForeColor = System.Drawing.Color.White
        Me.lblCuenta.Location = New System.Drawing.Point(294, 78)
        Me.lblCuenta.Name = "lblCuenta"
        Me.lblCuenta.Size = New System.Drawing.Size(93, 13)
        Me.lblCuenta.TabIndex = 9
        Me.lblCuenta.Text = "65000000"
        '
        'labelCuenta
        '
        Me.labelCuenta.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCuenta.AutoSize = True
        Me.labelCuenta.ForeColor = System.Drawing.Color.White
        Me.labelCuenta.Location = New System.Drawing.Point(235, 78)
        Me.labelCuenta.Name = "labelCuenta"
        Me.labelCuenta.Size = New System.Drawing.Size(53, 13)
        Me.labelCuenta.TabIndex = 8
        Me.labelCuenta.Text = "Cuenta:"
        '
        'txtNombre
        '
        Me.txtNombre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNombre.Location = New System.Drawing.Point(98, 21)
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(321, 21)
        Me.txtNombre.TabIndex = 1
        '
        'lblNroorden
        '
        Me.lblNroorden.AutoSize = True
        Me.lblNroorden.ForeColor = System.Drawing.Color.White
        Me.lblNroorden.Location = New System.Drawing.Point(35, 23)
        Me.lblNroorden.Name = "lblNroorden"
        Me.lblNroorden.Size = New System.Drawing.Size(57, 13)
        Me.lblNroorden.TabIndex = 0
        Me.lblNroorden.Text = "Nombre:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(56, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Tipo:"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(241, 51)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Grupo:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(183, 109)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Orden:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(50, 109)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Valor:"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.txtNombreBus, Me.buscarImpuestos})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(449, 25)
        Me.ToolStrip1.TabIndex = 167
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(54, 22)
        Me.ToolStripLabel1.Text = "Nombre:"
        '
        'txtNombreBus
        '
        Me.txtNombreBus.Name = "txtNombreBus"
        Me.txtNombreBus.Size = New System.Drawing.Size(116, 25)
        ' Mono sizes a tool-strip text box by its text: the minimum keeps the width above.
        Me.txtNombreBus.TextBox.MinimumSize = Me.txtNombreBus.Size
        '
        'buscarImpuestos
        '
        Me.buscarImpuestos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.buscarImpuestos.Image = CType(resources.GetObject("buscarImpuestos.Image"), System.Drawing.Image)
        Me.buscarImpuestos.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.buscarImpuestos.Name = "buscarImpuestos"
        Me.buscarImpuestos.Size = New System.Drawing.Size(62, 22)
        Me.buscarImpuestos.Text = "Buscar"
        '
        'errorP
        '
        Me.errorP.ContainerControl = Me
        '
        'tsAutorizaciones
        '
        Me.tsAutorizaciones.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tsAutorizaciones.AutoSize = False
        Me.tsAutorizaciones.Dock = System.Windows.Forms.DockStyle.None
        Me.tsAutorizaciones.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsAutorizaciones.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAgregar, Me.btnModificar, Me.btnBorrar, Me.btnGuardar, Me.btnCancelar})
        Me.tsAutorizaciones.Location = New System.Drawing.Point(12, 279)
        Me.tsAutorizaciones.Name = "tsAutorizaciones"
        Me.tsAutorizaciones.Size = New System.Drawing.Size(436, 25)
        Me.tsAutorizaciones.TabIndex = 1
        Me.tsAutorizaciones.Text = "ToolStrip1"
        '
        'btnAgregar
        '
        Me.btnAgregar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAgregar.Image = CType(resources.GetObject("btnAgregar.Image"), System.Drawing.Image)
        Me.btnAgregar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAgregar.Name = "btnAgregar"
        Me.btnAgregar.Size = New System.Drawing.Size(69, 22)
        Me.btnAgregar.Text = "Agregar"
        '
        'btnModificar
        '
        Me.btnModificar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnModificar.Image = CType(resources.GetObject("btnModificar.Image"), System.Drawing.Image)
        Me.btnModificar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnModificar.Name = "btnModificar"
        Me.btnModificar.Size = New System.Drawing.Size(78, 22)
        Me.btnModificar.Text = "Modificar"
        '
        'btnBorrar
        '
        Me.btnBorrar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBorrar.Image = CType(resources.GetObject("btnBorrar.Image"), System.Drawing.Image)
        Me.btnBorrar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBorrar.Name = "btnBorrar"
        Me.btnBorrar.Size = New System.Drawing.Size(59, 22)
        Me.btnBorrar.Text = "Borrar"
        '
        'btnGuardar
        '
        Me.btnGuardar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnGuardar.Image = CType(resources.GetObject("btnGuardar.Image"), System.Drawing.Image)
        Me.btnGuardar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(69, 22)
        Me.btnGuardar.Text = "Guardar"
        '
        'btnCancelar
        '
        Me.btnCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancelar.Image = CType(resources.GetObject("btnCancelar.Image"), System.Drawing.Image)
        Me.btnCancelar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(73, 22)
        Me.btnCancelar.Text = "Cancelar"
        '
        'colOrden
        '
        Me.colOrden.DataPropertyName = "orden"
        Me.colOrden.HeaderText = "Orden"
        Me.colOrden.Name = "colOrden"
        Me.colOrden.ReadOnly = True
        Me.colOrden.Width = 67
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "nombre"
        Me.DataGridViewTextBoxColumn7.FillWeight = 200.0!
        Me.DataGridViewTextBoxColumn7.HeaderText = "Nombre"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Width = 77
        '
        'Cantidad
        '
        Me.Cantidad.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Cantidad.DataPropertyName = "tipo"
        Me.Cantidad.HeaderText = "Tipo"
        Me.Cantidad.Name = "Cantidad"
        Me.Cantidad.ReadOnly = True
        Me.Cantidad.Width = 56
        '
        'colGrupo
        '
        Me.colGrupo.DataPropertyName = "grupo"
        Me.colGrupo.HeaderText = "Grupo"
        Me.colGrupo.Name = "colGrupo"
        Me.colGrupo.ReadOnly = True
        Me.colGrupo.Width = 67
        '
        'colBaseCalculo
        '
        Me.colBaseCalculo.DataPropertyName = "base_calculo"
        Me.colBaseCalculo.HeaderText = "Base Calculo"
        Me.colBaseCalculo.Name = "colBaseCalculo"
        Me.colBaseCalculo.ReadOnly = True
        Me.colBaseCalculo.Width = 106
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "valor"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Valor"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 62
        '
        'TotalLinea
        '
        Me.TotalLinea.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.TotalLinea.DataPropertyName = "v_cuenta"
        Me.TotalLinea.HeaderText = "Cuenta"
        Me.TotalLinea.Name = "TotalLinea"
        Me.TotalLinea.ReadOnly = True
        Me.TotalLinea.Width = 73
        '
        'colCuentaId
        '
        Me.colCuentaId.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colCuentaId.DataPropertyName = "cuenta_id"
        Me.colCuentaId.HeaderText = "Código"
        Me.colCuentaId.Name = "colCuentaId"
        Me.colCuentaId.ReadOnly = True
        Me.colCuentaId.Width = 72
        '
        'FrmImpuesto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(449, 461)
        Me.Controls.Add(Me.tsAutorizaciones)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.gbxImpuesto)
        Me.Controls.Add(Me.dgvImpuesto)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmImpuesto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Impuestos"
        CType(Me.dgvImpuesto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsLineas.ResumeLayout(False)
        Me.gbxImpuesto.ResumeLayout(False)
        Me.gbxImpuesto.PerformLayout()
        CType(Me.nudOrden, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.errorP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsAutorizaciones.ResumeLayout(False)
        Me.tsAutorizaciones.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvImpuesto As DataGridView
    Friend WithEvents gbxImpuesto As GroupBox
    Friend WithEvents labelCuenta As Label
    Friend WithEvents txtNombre As TextBox
    Friend WithEvents lblNroorden As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents btnBuscarCuenta As Button
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents txtNombreBus As ToolStripTextBox
    Friend WithEvents buscarImpuestos As ToolStripButton
    Friend WithEvents errorP As ErrorProvider
    Friend WithEvents tsAutorizaciones As ToolStrip
    Friend WithEvents btnAgregar As ToolStripButton
    Friend WithEvents btnModificar As ToolStripButton
    Friend WithEvents btnBorrar As ToolStripButton
    Friend WithEvents btnGuardar As ToolStripButton
    Friend WithEvents btnCancelar As ToolStripButton
    Friend WithEvents txtValor As TextBox
    Friend WithEvents cbxTipo As ComboBox
    Friend WithEvents cmsLineas As ContextMenuStrip
    Friend WithEvents ModificarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EliminarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents cbxBase As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents nudOrden As NumericUpDown
    Friend WithEvents Label2 As Label
    Friend WithEvents cbxGrupo As ComboBox
    Friend WithEvents lblCuenta As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents colOrden As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As DataGridViewTextBoxColumn
    Friend WithEvents Cantidad As DataGridViewTextBoxColumn
    Friend WithEvents colGrupo As DataGridViewTextBoxColumn
    Friend WithEvents colBaseCalculo As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents TotalLinea As DataGridViewTextBoxColumn
    Friend WithEvents colCuentaId As DataGridViewTextBoxColumn
End Class
