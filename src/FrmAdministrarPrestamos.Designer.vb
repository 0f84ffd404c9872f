<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAdministrarPrestamos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAdministrarPrestamos))
        Me.gbxBuscar = New System.Windows.Forms.GroupBox()
        Me.lklSolicitados = New System.Windows.Forms.LinkLabel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lklOtorgados = New System.Windows.Forms.LinkLabel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dtpDesde = New System.Windows.Forms.DateTimePicker()
        Me.btnBuscar = New System.Windows.Forms.Button()
        Me.spcTodo = New System.Windows.Forms.SplitContainer()
        Me.dgvPrestamos = New System.Windows.Forms.DataGridView()
        Me.conNroPrestamo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEntidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colVencimiento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCuotas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colInteres = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsPrestamos = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnRecibirPrestamo = New System.Windows.Forms.ToolStripMenuItem()
        Me.dgvLineas = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tsOtorgar = New System.Windows.Forms.ToolStrip()
        Me.btnOtorgar = New System.Windows.Forms.ToolStripDropDownButton()
        Me.btnOtorgarPrestamo = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnOtorgarPrestamoPrueba = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsSolicitar = New System.Windows.Forms.ToolStrip()
        Me.btnSolicitar = New System.Windows.Forms.ToolStripDropDownButton()
        Me.btnSolicitarPrestamo = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnSolicitarPrestamoPrueba = New System.Windows.Forms.ToolStripMenuItem()
        Me.colLinFormaPago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLinImporte = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLinCheque = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gbxBuscar.SuspendLayout()
        CType(Me.spcTodo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcTodo.Panel1.SuspendLayout()
        Me.spcTodo.Panel2.SuspendLayout()
        Me.spcTodo.SuspendLayout()
        CType(Me.dgvPrestamos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsPrestamos.SuspendLayout()
        CType(Me.dgvLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsOtorgar.SuspendLayout()
        Me.tsSolicitar.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbxBuscar
        '
        Me.gbxBuscar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxBuscar.Controls.Add(Me.lklSolicitados)
        Me.gbxBuscar.Controls.Add(Me.Label8)
        Me.gbxBuscar.Controls.Add(Me.lklOtorgados)
        Me.gbxBuscar.Controls.Add(Me.Label4)
        Me.gbxBuscar.Controls.Add(Me.dtpHasta)
        Me.gbxBuscar.Controls.Add(Me.Label5)
        Me.gbxBuscar.Controls.Add(Me.dtpDesde)
        Me.gbxBuscar.Controls.Add(Me.btnBuscar)
        Me.gbxBuscar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxBuscar.Location = New System.Drawing.Point(12, 12)
        Me.gbxBuscar.Name = "gbxBuscar"
        Me.gbxBuscar.Size = New System.Drawing.Size(723, 48)
        Me.gbxBuscar.TabIndex = 59
        Me.gbxBuscar.TabStop = False
        Me.gbxBuscar.Text = "Buscar"
        '
        'lklSolicitados
        '
        Me.lklSolicitados.ActiveLinkColor = System.Drawing.Color.SteelBlue
        Me.lklSolicitados.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lklSolicitados.LinkColor = System.Drawing.Color.LightSteelBlue
        Me.lklSolicitados.Location = New System.Drawing.Point(16, 19)
        Me.lklSolicitados.Name = "lklSolicitados"
        Me.lklSolicitados.Size = New System.Drawing.Size(102, 18)
        Me.lklSolicitados.TabIndex = 174
        Me.lklSolicitados.TabStop = True
        Me.lklSolicitados.Text = "Solicitados"
        Me.lklSolicitados.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lklSolicitados.VisitedLinkColor = System.Drawing.Color.LightSteelBlue
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(124, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(12, 13)
        Me.Label8.TabIndex = 170
        Me.Label8.Text = "|"
        '
        'lklOtorgados
        '
        Me.lklOtorgados.ActiveLinkColor = System.Drawing.Color.SteelBlue
        Me.lklOtorgados.AutoSize = True
        Me.lklOtorgados.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lklOtorgados.LinkColor = System.Drawing.Color.LightSteelBlue
        Me.lklOtorgados.Location = New System.Drawing.Point(142, 19)
        Me.lklOtorgados.Name = "lklOtorgados"
        Me.lklOtorgados.Size = New System.Drawing.Size(76, 16)
        Me.lklOtorgados.TabIndex = 174
        Me.lklOtorgados.TabStop = True
        Me.lklOtorgados.Text = "Otorgados"
        Me.lklOtorgados.VisitedLinkColor = System.Drawing.Color.LightSteelBlue
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(401, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 172
        Me.Label4.Text = "Hasta"
        '
        'dtpHasta
        '
        Me.dtpHasta.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpHasta.Location = New System.Drawing.Point(452, 17)
        Me.dtpHasta.Name = "dtpHasta"
        Me.dtpHasta.Size = New System.Drawing.Size(95, 21)
        Me.dtpHasta.TabIndex = 171
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(245, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 13)
        Me.Label5.TabIndex = 170
        Me.Label5.Text = "Desde"
        '
        'dtpDesde
        '
        Me.dtpDesde.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDesde.Location = New System.Drawing.Point(297, 17)
        Me.dtpDesde.Name = "dtpDesde"
        Me.dtpDesde.Size = New System.Drawing.Size(95, 21)
        Me.dtpDesde.TabIndex = 169
        '
        'btnBuscar
        '
        Me.btnBuscar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBuscar.ForeColor = System.Drawing.Color.Black
        Me.btnBuscar.Image = Global.modTesoreria.My.Resources.Resources.buscar
        Me.btnBuscar.Location = New System.Drawing.Point(553, 15)
        Me.btnBuscar.Name = "btnBuscar"
        Me.btnBuscar.Size = New System.Drawing.Size(41, 24)
        Me.btnBuscar.TabIndex = 3
        Me.btnBuscar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnBuscar.UseVisualStyleBackColor = True
        '
        'spcTodo
        '
        Me.spcTodo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.spcTodo.Location = New System.Drawing.Point(12, 95)
        Me.spcTodo.Name = "spcTodo"
        '
        'spcTodo.Panel1
        '
        Me.spcTodo.Panel1.Controls.Add(Me.dgvPrestamos)
        '
        'spcTodo.Panel2
        '
        Me.spcTodo.Panel2.Controls.Add(Me.dgvLineas)
        Me.spcTodo.Panel2.Controls.Add(Me.Label1)
        Me.spcTodo.Size = New System.Drawing.Size(723, 397)
        Me.spcTodo.SplitterDistance = 381
        Me.spcTodo.SplitterWidth = 8
        Me.spcTodo.TabIndex = 60
        '
        'dgvPrestamos
        '
        Me.dgvPrestamos.AllowUserToAddRows = False
        Me.dgvPrestamos.AllowUserToDeleteRows = False
        Me.dgvPrestamos.AllowUserToResizeRows = False
        Me.dgvPrestamos.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgvPrestamos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvPrestamos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPrestamos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.conNroPrestamo, Me.colFecha, Me.colEntidad, Me.colVencimiento, Me.colCuotas, Me.colInteres})
        Me.dgvPrestamos.ContextMenuStrip = Me.cmsPrestamos
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPrestamos.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvPrestamos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPrestamos.Location = New System.Drawing.Point(0, 0)
        Me.dgvPrestamos.MultiSelect = False
        Me.dgvPrestamos.Name = "dgvPrestamos"
        Me.dgvPrestamos.ReadOnly = True
        Me.dgvPrestamos.RowHeadersVisible = False
        Me.dgvPrestamos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPrestamos.Size = New System.Drawing.Size(381, 397)
        Me.dgvPrestamos.TabIndex = 61
        '
        'conNroPrestamo
        '
        Me.conNroPrestamo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.conNroPrestamo.DataPropertyName = "nro_prestamo"
        Me.conNroPrestamo.HeaderText = "Nro"
        Me.conNroPrestamo.Name = "conNroPrestamo"
        Me.conNroPrestamo.ReadOnly = True
        Me.conNroPrestamo.Width = 52
        '
        'colFecha
        '
        Me.colFecha.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colFecha.DataPropertyName = "fecha"
        Me.colFecha.HeaderText = "Fecha"
        Me.colFecha.Name = "colFecha"
        Me.colFecha.ReadOnly = True
        Me.colFecha.Width = 65
        '
        'colEntidad
        '
        Me.colEntidad.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colEntidad.DataPropertyName = "v_Entidad"
        Me.colEntidad.HeaderText = "Entidad"
        Me.colEntidad.Name = "colEntidad"
        Me.colEntidad.ReadOnly = True
        Me.colEntidad.Width = 74
        '
        'colVencimiento
        '
        Me.colVencimiento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colVencimiento.DataPropertyName = "vencimiento"
        Me.colVencimiento.HeaderText = "Vencimiento"
        Me.colVencimiento.Name = "colVencimiento"
        Me.colVencimiento.ReadOnly = True
        Me.colVencimiento.Width = 102
        '
        'colCuotas
        '
        Me.colCuotas.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.colCuotas.DataPropertyName = "cuotas"
        Me.colCuotas.HeaderText = "Cuotas"
        Me.colCuotas.Name = "colCuotas"
        Me.colCuotas.ReadOnly = True
        Me.colCuotas.Width = 5
        '
        'colInteres
        '
        Me.colInteres.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colInteres.DataPropertyName = "interes"
        Me.colInteres.HeaderText = "Interés"
        Me.colInteres.Name = "colInteres"
        Me.colInteres.ReadOnly = True
        Me.colInteres.Width = 73
        '
        'cmsPrestamos
        '
        Me.cmsPrestamos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnRecibirPrestamo})
        Me.cmsPrestamos.Name = "cmsPrestamos"
        Me.cmsPrestamos.Size = New System.Drawing.Size(164, 26)
        '
        'btnRecibirPrestamo
        '
        Me.btnRecibirPrestamo.Name = "btnRecibirPrestamo"
        Me.btnRecibirPrestamo.Size = New System.Drawing.Size(163, 22)
        Me.btnRecibirPrestamo.Text = "Recibir Préstamo"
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
        Me.dgvLineas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colLinFormaPago, Me.colLinImporte, Me.colLinCheque})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvLineas.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvLineas.Location = New System.Drawing.Point(3, 25)
        Me.dgvLineas.MultiSelect = False
        Me.dgvLineas.Name = "dgvLineas"
        Me.dgvLineas.ReadOnly = True
        Me.dgvLineas.RowHeadersVisible = False
        Me.dgvLineas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvLineas.Size = New System.Drawing.Size(324, 372)
        Me.dgvLineas.TabIndex = 64
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Detalle"
        '
        'tsOtorgar
        '
        Me.tsOtorgar.Dock = System.Windows.Forms.DockStyle.None
        Me.tsOtorgar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsOtorgar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnOtorgar})
        Me.tsOtorgar.Location = New System.Drawing.Point(12, 67)
        Me.tsOtorgar.Name = "tsOtorgar"
        Me.tsOtorgar.Size = New System.Drawing.Size(64, 25)
        Me.tsOtorgar.TabIndex = 63
        Me.tsOtorgar.Text = "Agregar Gasto"
        '
        'btnOtorgar
        '
        Me.btnOtorgar.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnOtorgarPrestamo, Me.btnOtorgarPrestamoPrueba})
        Me.btnOtorgar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOtorgar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOtorgar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOtorgar.Name = "btnOtorgar"
        Me.btnOtorgar.Size = New System.Drawing.Size(61, 22)
        Me.btnOtorgar.Text = "Otorgar"
        '
        'btnOtorgarPrestamo
        '
        Me.btnOtorgarPrestamo.Name = "btnOtorgarPrestamo"
        Me.btnOtorgarPrestamo.Size = New System.Drawing.Size(178, 22)
        Me.btnOtorgarPrestamo.Text = "Préstamo"
        '
        'btnOtorgarPrestamoPrueba
        '
        Me.btnOtorgarPrestamoPrueba.Name = "btnOtorgarPrestamoPrueba"
        Me.btnOtorgarPrestamoPrueba.Size = New System.Drawing.Size(178, 22)
        Me.btnOtorgarPrestamoPrueba.Text = "Préstamo (PRUEBA)"
        '
        'tsSolicitar
        '
        Me.tsSolicitar.Dock = System.Windows.Forms.DockStyle.None
        Me.tsSolicitar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsSolicitar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSolicitar})
        Me.tsSolicitar.Location = New System.Drawing.Point(12, 67)
        Me.tsSolicitar.Name = "tsSolicitar"
        Me.tsSolicitar.Size = New System.Drawing.Size(65, 25)
        Me.tsSolicitar.TabIndex = 64
        Me.tsSolicitar.Text = "Solicitar"
        '
        'btnSolicitar
        '
        Me.btnSolicitar.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSolicitarPrestamo, Me.btnSolicitarPrestamoPrueba})
        Me.btnSolicitar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSolicitar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSolicitar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSolicitar.Name = "btnSolicitar"
        Me.btnSolicitar.Size = New System.Drawing.Size(62, 22)
        Me.btnSolicitar.Text = "Solicitar"
        '
        'btnSolicitarPrestamo
        '
        Me.btnSolicitarPrestamo.Name = "btnSolicitarPrestamo"
        Me.btnSolicitarPrestamo.Size = New System.Drawing.Size(178, 22)
        Me.btnSolicitarPrestamo.Text = "Préstamo"
        '
        'btnSolicitarPrestamoPrueba
        '
        Me.btnSolicitarPrestamoPrueba.Name = "btnSolicitarPrestamoPrueba"
        Me.btnSolicitarPrestamoPrueba.Size = New System.Drawing.Size(178, 22)
        Me.btnSolicitarPrestamoPrueba.Text = "Préstamo (PRUEBA)"
        '
        'colLinFormaPago
        '
        Me.colLinFormaPago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colLinFormaPago.DataPropertyName = "v_FormaPago"
        Me.colLinFormaPago.HeaderText = "Tipo"
        Me.colLinFormaPago.Name = "colLinFormaPago"
        Me.colLinFormaPago.ReadOnly = True
        Me.colLinFormaPago.Width = 56
        '
        'colLinImporte
        '
        Me.colLinImporte.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colLinImporte.DataPropertyName = "importe"
        Me.colLinImporte.HeaderText = "Importe"
        Me.colLinImporte.Name = "colLinImporte"
        Me.colLinImporte.ReadOnly = True
        Me.colLinImporte.Width = 78
        '
        'colLinCheque
        '
        Me.colLinCheque.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colLinCheque.DataPropertyName = "v_ChequeDetalle"
        Me.colLinCheque.HeaderText = "Cheque"
        Me.colLinCheque.Name = "colLinCheque"
        Me.colLinCheque.ReadOnly = True
        Me.colLinCheque.Width = 76
        '
        'FrmAdministrarPrestamos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(747, 504)
        Me.Controls.Add(Me.tsSolicitar)
        Me.Controls.Add(Me.tsOtorgar)
        Me.Controls.Add(Me.spcTodo)
        Me.Controls.Add(Me.gbxBuscar)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FrmAdministrarPrestamos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Administrar Préstamos"
        Me.gbxBuscar.ResumeLayout(False)
        Me.gbxBuscar.PerformLayout()
        Me.spcTodo.Panel1.ResumeLayout(False)
        Me.spcTodo.Panel2.ResumeLayout(False)
        Me.spcTodo.Panel2.PerformLayout()
        CType(Me.spcTodo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcTodo.ResumeLayout(False)
        CType(Me.dgvPrestamos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsPrestamos.ResumeLayout(False)
        CType(Me.dgvLineas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsOtorgar.ResumeLayout(False)
        Me.tsOtorgar.PerformLayout()
        Me.tsSolicitar.ResumeLayout(False)
        Me.tsSolicitar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents gbxBuscar As GroupBox
    Friend WithEvents lklSolicitados As LinkLabel
    Friend WithEvents Label8 As Label
    Friend WithEvents lklOtorgados As LinkLabel
    Friend WithEvents Label4 As Label
    Friend WithEvents dtpHasta As DateTimePicker
    Friend WithEvents Label5 As Label
    Friend WithEvents dtpDesde As DateTimePicker
    Friend WithEvents btnBuscar As Button
    Friend WithEvents spcTodo As SplitContainer
    Friend WithEvents dgvPrestamos As DataGridView
    Friend WithEvents dgvLineas As DataGridView
    Friend WithEvents Label1 As Label
    Friend WithEvents cmsPrestamos As ContextMenuStrip
    Friend WithEvents btnRecibirPrestamo As ToolStripMenuItem
    Friend WithEvents conNroPrestamo As DataGridViewTextBoxColumn
    Friend WithEvents colFecha As DataGridViewTextBoxColumn
    Friend WithEvents colEntidad As DataGridViewTextBoxColumn
    Friend WithEvents colVencimiento As DataGridViewTextBoxColumn
    Friend WithEvents colCuotas As DataGridViewTextBoxColumn
    Friend WithEvents colInteres As DataGridViewTextBoxColumn
    Friend WithEvents tsOtorgar As ToolStrip
    Friend WithEvents btnOtorgar As ToolStripDropDownButton
    Friend WithEvents btnOtorgarPrestamo As ToolStripMenuItem
    Friend WithEvents btnOtorgarPrestamoPrueba As ToolStripMenuItem
    Friend WithEvents tsSolicitar As ToolStrip
    Friend WithEvents btnSolicitar As ToolStripDropDownButton
    Friend WithEvents btnSolicitarPrestamo As ToolStripMenuItem
    Friend WithEvents btnSolicitarPrestamoPrueba As ToolStripMenuItem
    Friend WithEvents colLinFormaPago As DataGridViewTextBoxColumn
    Friend WithEvents colLinImporte As DataGridViewTextBoxColumn
    Friend WithEvents colLinCheque As DataGridViewTextBoxColumn
End Class
