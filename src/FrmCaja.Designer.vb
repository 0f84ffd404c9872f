<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCaja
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.dgvCaja = New System.Windows.Forms.DataGridView()
        Me.colNro = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.aplicable = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUsuarios = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsCaja = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnCajaDeshabilitar = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnCajaHabilitar = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.btnNuevo = New System.Windows.Forms.ToolStripButton()
        Me.btnModificar = New System.Windows.Forms.ToolStripButton()
        Me.btnGuardar = New System.Windows.Forms.ToolStripButton()
        Me.btnCancelar = New System.Windows.Forms.ToolStripButton()
        Me.spcCaja = New System.Windows.Forms.SplitContainer()
        Me.gbxCaja = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.txtNumero = New System.Windows.Forms.TextBox()
        Me.spcAbajo = New System.Windows.Forms.SplitContainer()
        Me.gbxUsuario = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtUsuario = New System.Windows.Forms.TextBox()
        Me.btnAgrUsuario = New System.Windows.Forms.Button()
        Me.dgvUsuario = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsUsuario = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnUsuQuitar = New System.Windows.Forms.ToolStripMenuItem()
        Me.cbxUsuario = New System.Windows.Forms.ComboBox()
        Me.gbxPto_vta = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dgvPto_Vta = New System.Windows.Forms.DataGridView()
        Me.cmsPtoVta = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnPtoVtaQuitar = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAgregarPto_vta = New System.Windows.Forms.Button()
        Me.cbxPtoVenta = New System.Windows.Forms.ComboBox()
        Me.lnkHabilitados = New System.Windows.Forms.LinkLabel()
        Me.lnkTodos = New System.Windows.Forms.LinkLabel()
        Me.lnkDes = New System.Windows.Forms.LinkLabel()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.spcTodo = New System.Windows.Forms.SplitContainer()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFiscal = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        CType(Me.dgvCaja, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsCaja.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        CType(Me.spcCaja, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcCaja.Panel1.SuspendLayout()
        Me.spcCaja.Panel2.SuspendLayout()
        Me.spcCaja.SuspendLayout()
        Me.gbxCaja.SuspendLayout()
        CType(Me.spcAbajo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcAbajo.Panel1.SuspendLayout()
        Me.spcAbajo.Panel2.SuspendLayout()
        Me.spcAbajo.SuspendLayout()
        Me.gbxUsuario.SuspendLayout()
        CType(Me.dgvUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsUsuario.SuspendLayout()
        Me.gbxPto_vta.SuspendLayout()
        CType(Me.dgvPto_Vta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsPtoVta.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spcTodo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcTodo.Panel1.SuspendLayout()
        Me.spcTodo.Panel2.SuspendLayout()
        Me.spcTodo.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvCaja
        '
        Me.dgvCaja.AllowUserToAddRows = False
        Me.dgvCaja.AllowUserToDeleteRows = False
        Me.dgvCaja.AllowUserToResizeRows = False
        Me.dgvCaja.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgvCaja.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvCaja.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCaja.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colNro, Me.aplicable, Me.colUsuarios})
        Me.dgvCaja.ContextMenuStrip = Me.cmsCaja
        Me.dgvCaja.Location = New System.Drawing.Point(12, 36)
        Me.dgvCaja.MultiSelect = False
        Me.dgvCaja.Name = "dgvCaja"
        Me.dgvCaja.ReadOnly = True
        Me.dgvCaja.RowHeadersVisible = False
        Me.dgvCaja.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCaja.Size = New System.Drawing.Size(606, 161)
        Me.dgvCaja.TabIndex = 4
        '
        'colNro
        '
        Me.colNro.DataPropertyName = "nro"
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colNro.DefaultCellStyle = DataGridViewCellStyle1
        Me.colNro.HeaderText = "Numero"
        Me.colNro.Name = "colNro"
        Me.colNro.ReadOnly = True
        Me.colNro.Width = 69
        '
        'aplicable
        '
        Me.aplicable.DataPropertyName = "nombre"
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.aplicable.DefaultCellStyle = DataGridViewCellStyle2
        Me.aplicable.HeaderText = "Nombre"
        Me.aplicable.Name = "aplicable"
        Me.aplicable.ReadOnly = True
        Me.aplicable.Width = 69
        '
        'colUsuarios
        '
        Me.colUsuarios.DataPropertyName = "v_Usuarios"
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colUsuarios.DefaultCellStyle = DataGridViewCellStyle3
        Me.colUsuarios.HeaderText = "Usuarios"
        Me.colUsuarios.Name = "colUsuarios"
        Me.colUsuarios.ReadOnly = True
        Me.colUsuarios.Width = 73
        '
        'cmsCaja
        '
        Me.cmsCaja.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCajaDeshabilitar, Me.btnCajaHabilitar})
        Me.cmsCaja.Name = "cmsCaja"
        Me.cmsCaja.Size = New System.Drawing.Size(137, 48)
        '
        'btnCajaDeshabilitar
        '
        Me.btnCajaDeshabilitar.Name = "btnCajaDeshabilitar"
        Me.btnCajaDeshabilitar.Size = New System.Drawing.Size(136, 22)
        Me.btnCajaDeshabilitar.Text = "Deshabilitar"
        '
        'btnCajaHabilitar
        '
        Me.btnCajaHabilitar.Name = "btnCajaHabilitar"
        Me.btnCajaHabilitar.Size = New System.Drawing.Size(136, 22)
        Me.btnCajaHabilitar.Text = "Habilitar"
        '
        'ToolStrip2
        '
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNuevo, Me.btnModificar, Me.btnGuardar, Me.btnCancelar})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolStrip2.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip2.Size = New System.Drawing.Size(630, 25)
        Me.ToolStrip2.TabIndex = 6
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'btnNuevo
        '
        Me.btnNuevo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNuevo.Name = "btnNuevo"
        Me.btnNuevo.Size = New System.Drawing.Size(46, 22)
        Me.btnNuevo.Text = "&Nuevo"
        '
        'btnModificar
        '
        Me.btnModificar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnModificar.Name = "btnModificar"
        Me.btnModificar.Size = New System.Drawing.Size(62, 22)
        Me.btnModificar.Text = "&Modificar"
        '
        'btnGuardar
        '
        Me.btnGuardar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(53, 22)
        Me.btnGuardar.Text = "&Guardar"
        '
        'btnCancelar
        '
        Me.btnCancelar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(57, 22)
        Me.btnCancelar.Text = "&Cancelar"
        '
        'spcCaja
        '
        Me.spcCaja.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcCaja.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.spcCaja.IsSplitterFixed = True
        Me.spcCaja.Location = New System.Drawing.Point(0, 25)
        Me.spcCaja.Name = "spcCaja"
        Me.spcCaja.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spcCaja.Panel1
        '
        Me.spcCaja.Panel1.Controls.Add(Me.gbxCaja)
        '
        'spcCaja.Panel2
        '
        Me.spcCaja.Panel2.Controls.Add(Me.spcAbajo)
        Me.spcCaja.Size = New System.Drawing.Size(630, 281)
        Me.spcCaja.SplitterDistance = 48
        Me.spcCaja.SplitterWidth = 8
        Me.spcCaja.TabIndex = 176
        '
        'gbxCaja
        '
        Me.gbxCaja.Controls.Add(Me.Label2)
        Me.gbxCaja.Controls.Add(Me.Label1)
        Me.gbxCaja.Controls.Add(Me.txtNombre)
        Me.gbxCaja.Controls.Add(Me.txtNumero)
        Me.gbxCaja.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbxCaja.Location = New System.Drawing.Point(0, 0)
        Me.gbxCaja.Name = "gbxCaja"
        Me.gbxCaja.Size = New System.Drawing.Size(630, 48)
        Me.gbxCaja.TabIndex = 175
        Me.gbxCaja.TabStop = False
        Me.gbxCaja.Text = "Caja"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(192, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Nombre:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Número:"
        '
        'txtNombre
        '
        Me.txtNombre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNombre.Location = New System.Drawing.Point(245, 18)
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(373, 20)
        Me.txtNombre.TabIndex = 1
        '
        'txtNumero
        '
        Me.txtNumero.Location = New System.Drawing.Point(60, 18)
        Me.txtNumero.Name = "txtNumero"
        Me.txtNumero.Size = New System.Drawing.Size(126, 20)
        Me.txtNumero.TabIndex = 0
        '
        'spcAbajo
        '
        Me.spcAbajo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcAbajo.Location = New System.Drawing.Point(0, 0)
        Me.spcAbajo.Name = "spcAbajo"
        '
        'spcAbajo.Panel1
        '
        Me.spcAbajo.Panel1.Controls.Add(Me.gbxUsuario)
        '
        'spcAbajo.Panel2
        '
        Me.spcAbajo.Panel2.Controls.Add(Me.gbxPto_vta)
        Me.spcAbajo.Size = New System.Drawing.Size(630, 225)
        Me.spcAbajo.SplitterDistance = 305
        Me.spcAbajo.SplitterWidth = 8
        Me.spcAbajo.TabIndex = 176
        '
        'gbxUsuario
        '
        Me.gbxUsuario.Controls.Add(Me.Label5)
        Me.gbxUsuario.Controls.Add(Me.Label4)
        Me.gbxUsuario.Controls.Add(Me.txtUsuario)
        Me.gbxUsuario.Controls.Add(Me.btnAgrUsuario)
        Me.gbxUsuario.Controls.Add(Me.dgvUsuario)
        Me.gbxUsuario.Controls.Add(Me.cbxUsuario)
        Me.gbxUsuario.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbxUsuario.Location = New System.Drawing.Point(0, 0)
        Me.gbxUsuario.Name = "gbxUsuario"
        Me.gbxUsuario.Size = New System.Drawing.Size(305, 225)
        Me.gbxUsuario.TabIndex = 172
        Me.gbxUsuario.TabStop = False
        Me.gbxUsuario.Text = "Usuarios:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(19, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Filtrar:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Agregar:"
        '
        'txtUsuario
        '
        Me.txtUsuario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUsuario.Location = New System.Drawing.Point(60, 19)
        Me.txtUsuario.Name = "txtUsuario"
        Me.txtUsuario.Size = New System.Drawing.Size(207, 20)
        Me.txtUsuario.TabIndex = 167
        '
        'btnAgrUsuario
        '
        Me.btnAgrUsuario.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAgrUsuario.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAgrUsuario.Location = New System.Drawing.Point(274, 43)
        Me.btnAgrUsuario.Name = "btnAgrUsuario"
        Me.btnAgrUsuario.Size = New System.Drawing.Size(25, 25)
        Me.btnAgrUsuario.TabIndex = 166
        Me.btnAgrUsuario.UseVisualStyleBackColor = True
        '
        'dgvUsuario
        '
        Me.dgvUsuario.AllowUserToAddRows = False
        Me.dgvUsuario.AllowUserToDeleteRows = False
        Me.dgvUsuario.AllowUserToResizeRows = False
        Me.dgvUsuario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgvUsuario.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvUsuario.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgvUsuario.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvUsuario.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvUsuario.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvUsuario.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4})
        Me.dgvUsuario.ContextMenuStrip = Me.cmsUsuario
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvUsuario.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvUsuario.Location = New System.Drawing.Point(12, 72)
        Me.dgvUsuario.MultiSelect = False
        Me.dgvUsuario.Name = "dgvUsuario"
        Me.dgvUsuario.ReadOnly = True
        Me.dgvUsuario.RowHeadersVisible = False
        Me.dgvUsuario.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvUsuario.Size = New System.Drawing.Size(287, 147)
        Me.dgvUsuario.TabIndex = 171
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "usuario"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Usuario"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.ToolTipText = "Quitar Usuario"
        Me.DataGridViewTextBoxColumn3.Width = 68
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "ApeyNom"
        Me.DataGridViewTextBoxColumn4.HeaderText = "Apellido y Nombre"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 117
        '
        'cmsUsuario
        '
        Me.cmsUsuario.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnUsuQuitar})
        Me.cmsUsuario.Name = "cmsUsuario"
        Me.cmsUsuario.Size = New System.Drawing.Size(108, 26)
        '
        'btnUsuQuitar
        '
        Me.btnUsuQuitar.Name = "btnUsuQuitar"
        Me.btnUsuQuitar.Size = New System.Drawing.Size(107, 22)
        Me.btnUsuQuitar.Text = "Quitar"
        '
        'cbxUsuario
        '
        Me.cbxUsuario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxUsuario.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxUsuario.FormattingEnabled = True
        Me.cbxUsuario.Location = New System.Drawing.Point(60, 45)
        Me.cbxUsuario.Name = "cbxUsuario"
        Me.cbxUsuario.Size = New System.Drawing.Size(208, 21)
        Me.cbxUsuario.TabIndex = 164
        '
        'gbxPto_vta
        '
        Me.gbxPto_vta.Controls.Add(Me.Label3)
        Me.gbxPto_vta.Controls.Add(Me.dgvPto_Vta)
        Me.gbxPto_vta.Controls.Add(Me.btnAgregarPto_vta)
        Me.gbxPto_vta.Controls.Add(Me.cbxPtoVenta)
        Me.gbxPto_vta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbxPto_vta.Location = New System.Drawing.Point(0, 0)
        Me.gbxPto_vta.Name = "gbxPto_vta"
        Me.gbxPto_vta.Size = New System.Drawing.Size(317, 225)
        Me.gbxPto_vta.TabIndex = 174
        Me.gbxPto_vta.TabStop = False
        Me.gbxPto_vta.Text = "Puntos de Venta: "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 33)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Agregar:"
        '
        'dgvPto_Vta
        '
        Me.dgvPto_Vta.AllowUserToAddRows = False
        Me.dgvPto_Vta.AllowUserToDeleteRows = False
        Me.dgvPto_Vta.AllowUserToResizeRows = False
        Me.dgvPto_Vta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgvPto_Vta.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvPto_Vta.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgvPto_Vta.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPto_Vta.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvPto_Vta.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPto_Vta.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn5, Me.colFiscal})
        Me.dgvPto_Vta.ContextMenuStrip = Me.cmsPtoVta
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPto_Vta.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgvPto_Vta.Location = New System.Drawing.Point(9, 70)
        Me.dgvPto_Vta.MultiSelect = False
        Me.dgvPto_Vta.Name = "dgvPto_Vta"
        Me.dgvPto_Vta.ReadOnly = True
        Me.dgvPto_Vta.RowHeadersVisible = False
        Me.dgvPto_Vta.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPto_Vta.Size = New System.Drawing.Size(296, 149)
        Me.dgvPto_Vta.TabIndex = 173
        '
        'cmsPtoVta
        '
        Me.cmsPtoVta.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnPtoVtaQuitar})
        Me.cmsPtoVta.Name = "cmsPto"
        Me.cmsPtoVta.Size = New System.Drawing.Size(108, 26)
        '
        'btnPtoVtaQuitar
        '
        Me.btnPtoVtaQuitar.Name = "btnPtoVtaQuitar"
        Me.btnPtoVtaQuitar.Size = New System.Drawing.Size(107, 22)
        Me.btnPtoVtaQuitar.Text = "Quitar"
        '
        'btnAgregarPto_vta
        '
        Me.btnAgregarPto_vta.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAgregarPto_vta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAgregarPto_vta.Location = New System.Drawing.Point(280, 28)
        Me.btnAgregarPto_vta.Name = "btnAgregarPto_vta"
        Me.btnAgregarPto_vta.Size = New System.Drawing.Size(25, 25)
        Me.btnAgregarPto_vta.TabIndex = 166
        Me.btnAgregarPto_vta.UseVisualStyleBackColor = True
        '
        'cbxPtoVenta
        '
        Me.cbxPtoVenta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxPtoVenta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxPtoVenta.FormattingEnabled = True
        Me.cbxPtoVenta.Location = New System.Drawing.Point(59, 30)
        Me.cbxPtoVenta.Name = "cbxPtoVenta"
        Me.cbxPtoVenta.Size = New System.Drawing.Size(215, 21)
        Me.cbxPtoVenta.TabIndex = 164
        '
        'lnkHabilitados
        '
        Me.lnkHabilitados.AutoSize = True
        Me.lnkHabilitados.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkHabilitados.LinkColor = System.Drawing.Color.SteelBlue
        Me.lnkHabilitados.Location = New System.Drawing.Point(12, 14)
        Me.lnkHabilitados.Name = "lnkHabilitados"
        Me.lnkHabilitados.Size = New System.Drawing.Size(80, 15)
        Me.lnkHabilitados.TabIndex = 178
        Me.lnkHabilitados.TabStop = True
        Me.lnkHabilitados.Text = "Habilitadas"
        '
        'lnkTodos
        '
        Me.lnkTodos.AutoSize = True
        Me.lnkTodos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkTodos.LinkColor = System.Drawing.Color.LightSkyBlue
        Me.lnkTodos.Location = New System.Drawing.Point(221, 14)
        Me.lnkTodos.Name = "lnkTodos"
        Me.lnkTodos.Size = New System.Drawing.Size(46, 15)
        Me.lnkTodos.TabIndex = 179
        Me.lnkTodos.TabStop = True
        Me.lnkTodos.Text = "Todas"
        '
        'lnkDes
        '
        Me.lnkDes.AutoSize = True
        Me.lnkDes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkDes.LinkColor = System.Drawing.Color.LightSkyBlue
        Me.lnkDes.Location = New System.Drawing.Point(105, 14)
        Me.lnkDes.Name = "lnkDes"
        Me.lnkDes.Size = New System.Drawing.Size(103, 15)
        Me.lnkDes.TabIndex = 180
        Me.lnkDes.TabStop = True
        Me.lnkDes.Text = "Deshabilitadas"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'spcTodo
        '
        Me.spcTodo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcTodo.Location = New System.Drawing.Point(0, 0)
        Me.spcTodo.Name = "spcTodo"
        Me.spcTodo.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spcTodo.Panel1
        '
        Me.spcTodo.Panel1.Controls.Add(Me.dgvCaja)
        Me.spcTodo.Panel1.Controls.Add(Me.lnkTodos)
        Me.spcTodo.Panel1.Controls.Add(Me.lnkHabilitados)
        Me.spcTodo.Panel1.Controls.Add(Me.lnkDes)
        '
        'spcTodo.Panel2
        '
        Me.spcTodo.Panel2.Controls.Add(Me.spcCaja)
        Me.spcTodo.Panel2.Controls.Add(Me.ToolStrip2)
        Me.spcTodo.Size = New System.Drawing.Size(630, 519)
        Me.spcTodo.SplitterDistance = 205
        Me.spcTodo.SplitterWidth = 8
        Me.spcTodo.TabIndex = 181
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "nro"
        Me.DataGridViewTextBoxColumn6.HeaderText = "Numero"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Width = 69
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "descripcion"
        Me.DataGridViewTextBoxColumn5.HeaderText = "Descripción"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Width = 88
        '
        'colFiscal
        '
        Me.colFiscal.DataPropertyName = "vEsFiscal"
        Me.colFiscal.HeaderText = "Es Fiscal"
        Me.colFiscal.Name = "colFiscal"
        Me.colFiscal.ReadOnly = True
        Me.colFiscal.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colFiscal.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colFiscal.Width = 74
        '
        'FrmCaja
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(630, 519)
        Me.Controls.Add(Me.spcTodo)
        Me.Name = "FrmCaja"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Administrar Cajas de la Sucursal"
        CType(Me.dgvCaja, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsCaja.ResumeLayout(False)
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.spcCaja.Panel1.ResumeLayout(False)
        Me.spcCaja.Panel2.ResumeLayout(False)
        CType(Me.spcCaja, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcCaja.ResumeLayout(False)
        Me.gbxCaja.ResumeLayout(False)
        Me.gbxCaja.PerformLayout()
        Me.spcAbajo.Panel1.ResumeLayout(False)
        Me.spcAbajo.Panel2.ResumeLayout(False)
        CType(Me.spcAbajo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcAbajo.ResumeLayout(False)
        Me.gbxUsuario.ResumeLayout(False)
        Me.gbxUsuario.PerformLayout()
        CType(Me.dgvUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsUsuario.ResumeLayout(False)
        Me.gbxPto_vta.ResumeLayout(False)
        Me.gbxPto_vta.PerformLayout()
        CType(Me.dgvPto_Vta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsPtoVta.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcTodo.Panel1.ResumeLayout(False)
        Me.spcTodo.Panel1.PerformLayout()
        Me.spcTodo.Panel2.ResumeLayout(False)
        Me.spcTodo.Panel2.PerformLayout()
        CType(Me.spcTodo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcTodo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvCaja As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNuevo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnModificar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnGuardar As System.Windows.Forms.ToolStripButton
    Private WithEvents btnCancelar As System.Windows.Forms.ToolStripButton
    Friend WithEvents gbxCaja As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents txtNumero As System.Windows.Forms.TextBox
    Friend WithEvents gbxPto_vta As System.Windows.Forms.GroupBox
    Friend WithEvents dgvPto_Vta As System.Windows.Forms.DataGridView
    Friend WithEvents btnAgregarPto_vta As System.Windows.Forms.Button
    Friend WithEvents cbxPtoVenta As System.Windows.Forms.ComboBox
    Friend WithEvents gbxUsuario As System.Windows.Forms.GroupBox
    Friend WithEvents txtUsuario As System.Windows.Forms.TextBox
    Friend WithEvents btnAgrUsuario As System.Windows.Forms.Button
    Friend WithEvents dgvUsuario As System.Windows.Forms.DataGridView
    Friend WithEvents cbxUsuario As System.Windows.Forms.ComboBox
    Friend WithEvents cmsCaja As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnCajaDeshabilitar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsPtoVta As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsUsuario As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents lnkHabilitados As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkTodos As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkDes As System.Windows.Forms.LinkLabel
    Friend WithEvents btnCajaHabilitar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPtoVtaQuitar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnUsuQuitar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents spcCaja As System.Windows.Forms.SplitContainer
    Friend WithEvents spcAbajo As System.Windows.Forms.SplitContainer
    Friend WithEvents spcTodo As System.Windows.Forms.SplitContainer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colNro As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents aplicable As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUsuarios As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFiscal As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
