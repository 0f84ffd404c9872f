<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmCajaOperacion
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.spcTodo = New System.Windows.Forms.SplitContainer()
        Me.gbxFiltros = New System.Windows.Forms.GroupBox()
        Me.cbxCaja = New Telerik.WinControls.UI.RadDropDownList()
        Me.cbxEstado = New System.Windows.Forms.ComboBox()
        Me.cbxUsuario = New Telerik.WinControls.UI.RadDropDownList()
        Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
        Me.dtpDesde = New System.Windows.Forms.DateTimePicker()
        Me.btnBuscar = New System.Windows.Forms.Button()
        Me.lblBusEstado = New System.Windows.Forms.Label()
        Me.lblBusCaja = New System.Windows.Forms.Label()
        Me.lblBusCajero = New System.Windows.Forms.Label()
        Me.lblBusHasta = New System.Windows.Forms.Label()
        Me.lblDesde = New System.Windows.Forms.Label()
        Me.spcAbajo = New System.Windows.Forms.SplitContainer()
        Me.lblPieOperaciones = New System.Windows.Forms.Label()
        Me.lblTitOperaciones = New System.Windows.Forms.Label()
        Me.dgvCajaOperacion = New System.Windows.Forms.DataGridView()
        Me.colCOpApertura = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCOpUsuario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCOpCaja = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCOpCierre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cbxCajaOperacion = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnCerrarTurno = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblPendiente = New System.Windows.Forms.Label()
        Me.lblPieDetalle = New System.Windows.Forms.Label()
        Me.lblTitDetalle = New System.Windows.Forms.Label()
        Me.dgvDetalle = New System.Windows.Forms.DataGridView()
        Me.colPendiente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCFPFecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCFPTipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCFPImporte = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCFPFormaPago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCFPDetalle = New System.Windows.Forms.DataGridViewLinkColumn()
        Me.colCFPTransferencia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cbxDetalle = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnReimprimir = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.spcTodo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcTodo.Panel1.SuspendLayout()
        Me.spcTodo.Panel2.SuspendLayout()
        Me.spcTodo.SuspendLayout()
        Me.gbxFiltros.SuspendLayout()
        CType(Me.cbxCaja, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbxUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spcAbajo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcAbajo.Panel1.SuspendLayout()
        Me.spcAbajo.Panel2.SuspendLayout()
        Me.spcAbajo.SuspendLayout()
        CType(Me.dgvCajaOperacion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cbxCajaOperacion.SuspendLayout()
        CType(Me.dgvDetalle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cbxDetalle.SuspendLayout()
        Me.SuspendLayout()
        '
        'spcTodo
        '
        Me.spcTodo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcTodo.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.spcTodo.IsSplitterFixed = True
        Me.spcTodo.Location = New System.Drawing.Point(0, 0)
        Me.spcTodo.Name = "spcTodo"
        Me.spcTodo.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spcTodo.Panel1
        '
        Me.spcTodo.Panel1.Controls.Add(Me.gbxFiltros)
        '
        'spcTodo.Panel2
        '
        Me.spcTodo.Panel2.Controls.Add(Me.spcAbajo)
        Me.spcTodo.Size = New System.Drawing.Size(684, 461)
        Me.spcTodo.SplitterDistance = 90
        Me.spcTodo.SplitterWidth = 8
        Me.spcTodo.TabIndex = 0
        '
        'gbxFiltros
        '
        Me.gbxFiltros.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxFiltros.Controls.Add(Me.cbxCaja)
        Me.gbxFiltros.Controls.Add(Me.cbxEstado)
        Me.gbxFiltros.Controls.Add(Me.cbxUsuario)
        Me.gbxFiltros.Controls.Add(Me.dtpHasta)
        Me.gbxFiltros.Controls.Add(Me.dtpDesde)
        Me.gbxFiltros.Controls.Add(Me.btnBuscar)
        Me.gbxFiltros.Controls.Add(Me.lblBusEstado)
        Me.gbxFiltros.Controls.Add(Me.lblBusCaja)
        Me.gbxFiltros.Controls.Add(Me.lblBusCajero)
        Me.gbxFiltros.Controls.Add(Me.lblBusHasta)
        Me.gbxFiltros.Controls.Add(Me.lblDesde)
        Me.gbxFiltros.Location = New System.Drawing.Point(12, 12)
        Me.gbxFiltros.Name = "gbxFiltros"
        Me.gbxFiltros.Size = New System.Drawing.Size(660, 75)
        Me.gbxFiltros.TabIndex = 0
        Me.gbxFiltros.TabStop = False
        Me.gbxFiltros.Text = "Buscar"
        '
        'cbxCaja
        '
        Me.cbxCaja.Location = New System.Drawing.Point(53, 42)
        Me.cbxCaja.Name = "cbxCaja"
        Me.cbxCaja.Size = New System.Drawing.Size(226, 20)
        Me.cbxCaja.TabIndex = 3
        '
        'cbxEstado
        '
        Me.cbxEstado.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxEstado.FormattingEnabled = True
        Me.cbxEstado.Location = New System.Drawing.Point(334, 42)
        Me.cbxEstado.Name = "cbxEstado"
        Me.cbxEstado.Size = New System.Drawing.Size(140, 21)
        Me.cbxEstado.TabIndex = 4
        '
        'cbxUsuario
        '
        Me.cbxUsuario.Location = New System.Drawing.Point(431, 16)
        Me.cbxUsuario.Name = "cbxUsuario"
        Me.cbxUsuario.Size = New System.Drawing.Size(179, 20)
        Me.cbxUsuario.TabIndex = 2
        '
        'dtpHasta
        '
        Me.dtpHasta.CustomFormat = "dd/MM/yyyy HH:mm"
        Me.dtpHasta.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpHasta.Location = New System.Drawing.Point(241, 16)
        Me.dtpHasta.Name = "dtpHasta"
        Me.dtpHasta.Size = New System.Drawing.Size(138, 20)
        Me.dtpHasta.TabIndex = 1
        '
        'dtpDesde
        '
        Me.dtpDesde.CustomFormat = "dd/MM/yyyy HH:mm"
        Me.dtpDesde.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDesde.Location = New System.Drawing.Point(53, 16)
        Me.dtpDesde.Name = "dtpDesde"
        Me.dtpDesde.Size = New System.Drawing.Size(138, 20)
        Me.dtpDesde.TabIndex = 0
        '
        'btnBuscar
        '
        Me.btnBuscar.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnBuscar.Location = New System.Drawing.Point(616, 22)
        Me.btnBuscar.Name = "btnBuscar"
        Me.btnBuscar.Size = New System.Drawing.Size(38, 38)
        Me.btnBuscar.TabIndex = 5
        Me.btnBuscar.UseVisualStyleBackColor = True
        '
        'lblBusEstado
        '
        Me.lblBusEstado.AutoSize = True
        Me.lblBusEstado.Location = New System.Drawing.Point(285, 45)
        Me.lblBusEstado.Name = "lblBusEstado"
        Me.lblBusEstado.Size = New System.Drawing.Size(43, 13)
        Me.lblBusEstado.TabIndex = 0
        Me.lblBusEstado.Text = "Estado:"
        '
        'lblBusCaja
        '
        Me.lblBusCaja.AutoSize = True
        Me.lblBusCaja.Location = New System.Drawing.Point(16, 45)
        Me.lblBusCaja.Name = "lblBusCaja"
        Me.lblBusCaja.Size = New System.Drawing.Size(31, 13)
        Me.lblBusCaja.TabIndex = 0
        Me.lblBusCaja.Text = "Caja:"
        '
        'lblBusCajero
        '
        Me.lblBusCajero.AutoSize = True
        Me.lblBusCajero.Location = New System.Drawing.Point(385, 20)
        Me.lblBusCajero.Name = "lblBusCajero"
        Me.lblBusCajero.Size = New System.Drawing.Size(40, 13)
        Me.lblBusCajero.TabIndex = 0
        Me.lblBusCajero.Text = "Cajero:"
        '
        'lblBusHasta
        '
        Me.lblBusHasta.AutoSize = True
        Me.lblBusHasta.Location = New System.Drawing.Point(197, 20)
        Me.lblBusHasta.Name = "lblBusHasta"
        Me.lblBusHasta.Size = New System.Drawing.Size(38, 13)
        Me.lblBusHasta.TabIndex = 0
        Me.lblBusHasta.Text = "Hasta:"
        '
        'lblDesde
        '
        Me.lblDesde.AutoSize = True
        Me.lblDesde.Location = New System.Drawing.Point(6, 20)
        Me.lblDesde.Name = "lblDesde"
        Me.lblDesde.Size = New System.Drawing.Size(41, 13)
        Me.lblDesde.TabIndex = 0
        Me.lblDesde.Text = "Desde:"
        '
        'spcAbajo
        '
        Me.spcAbajo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcAbajo.Location = New System.Drawing.Point(0, 0)
        Me.spcAbajo.Name = "spcAbajo"
        '
        'spcAbajo.Panel1
        '
        Me.spcAbajo.Panel1.Controls.Add(Me.lblPieOperaciones)
        Me.spcAbajo.Panel1.Controls.Add(Me.lblTitOperaciones)
        Me.spcAbajo.Panel1.Controls.Add(Me.dgvCajaOperacion)
        '
        'spcAbajo.Panel2
        '
        Me.spcAbajo.Panel2.Controls.Add(Me.lblPendiente)
        Me.spcAbajo.Panel2.Controls.Add(Me.lblPieDetalle)
        Me.spcAbajo.Panel2.Controls.Add(Me.lblTitDetalle)
        Me.spcAbajo.Panel2.Controls.Add(Me.dgvDetalle)
        Me.spcAbajo.Size = New System.Drawing.Size(684, 363)
        Me.spcAbajo.SplitterDistance = 378
        Me.spcAbajo.SplitterWidth = 8
        Me.spcAbajo.TabIndex = 0
        '
        'lblPieOperaciones
        '
        Me.lblPieOperaciones.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPieOperaciones.AutoSize = True
        Me.lblPieOperaciones.Location = New System.Drawing.Point(12, 341)
        Me.lblPieOperaciones.Name = "lblPieOperaciones"
        Me.lblPieOperaciones.Size = New System.Drawing.Size(67, 13)
        Me.lblPieOperaciones.TabIndex = 1
        Me.lblPieOperaciones.Text = "Operaciones"
        '
        'lblTitOperaciones
        '
        Me.lblTitOperaciones.AutoSize = True
        Me.lblTitOperaciones.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitOperaciones.Location = New System.Drawing.Point(12, 7)
        Me.lblTitOperaciones.Name = "lblTitOperaciones"
        Me.lblTitOperaciones.Size = New System.Drawing.Size(97, 16)
        Me.lblTitOperaciones.TabIndex = 1
        Me.lblTitOperaciones.Text = "Operaciones"
        '
        'dgvCajaOperacion
        '
        Me.dgvCajaOperacion.AllowUserToAddRows = False
        Me.dgvCajaOperacion.AllowUserToDeleteRows = False
        Me.dgvCajaOperacion.AllowUserToResizeRows = False
        Me.dgvCajaOperacion.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvCajaOperacion.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvCajaOperacion.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.dgvCajaOperacion.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCajaOperacion.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCOpApertura, Me.colCOpUsuario, Me.colCOpCaja, Me.colCOpCierre})
        Me.dgvCajaOperacion.ContextMenuStrip = Me.cbxCajaOperacion
        Me.dgvCajaOperacion.Location = New System.Drawing.Point(12, 26)
        Me.dgvCajaOperacion.MultiSelect = False
        Me.dgvCajaOperacion.Name = "dgvCajaOperacion"
        Me.dgvCajaOperacion.ReadOnly = True
        Me.dgvCajaOperacion.RowHeadersVisible = False
        Me.dgvCajaOperacion.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCajaOperacion.Size = New System.Drawing.Size(363, 310)
        Me.dgvCajaOperacion.TabIndex = 0
        '
        'colCOpApertura
        '
        Me.colCOpApertura.DataPropertyName = "apertura"
        DataGridViewCellStyle8.Format = "g"
        DataGridViewCellStyle8.NullValue = Nothing
        Me.colCOpApertura.DefaultCellStyle = DataGridViewCellStyle8
        Me.colCOpApertura.HeaderText = "Apertura"
        Me.colCOpApertura.Name = "colCOpApertura"
        Me.colCOpApertura.ReadOnly = True
        Me.colCOpApertura.Width = 72
        '
        'colCOpUsuario
        '
        Me.colCOpUsuario.DataPropertyName = "vUsuario"
        Me.colCOpUsuario.HeaderText = "Cajero"
        Me.colCOpUsuario.Name = "colCOpUsuario"
        Me.colCOpUsuario.ReadOnly = True
        Me.colCOpUsuario.Width = 62
        '
        'colCOpCaja
        '
        Me.colCOpCaja.DataPropertyName = "vCaja"
        Me.colCOpCaja.HeaderText = "Caja"
        Me.colCOpCaja.Name = "colCOpCaja"
        Me.colCOpCaja.ReadOnly = True
        Me.colCOpCaja.Width = 53
        '
        'colCOpCierre
        '
        Me.colCOpCierre.DataPropertyName = "vFechaCierre"
        DataGridViewCellStyle9.Format = "g"
        DataGridViewCellStyle9.NullValue = Nothing
        Me.colCOpCierre.DefaultCellStyle = DataGridViewCellStyle9
        Me.colCOpCierre.HeaderText = "Cierre"
        Me.colCOpCierre.Name = "colCOpCierre"
        Me.colCOpCierre.ReadOnly = True
        Me.colCOpCierre.Width = 59
        '
        'cbxCajaOperacion
        '
        Me.cbxCajaOperacion.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCerrarTurno})
        Me.cbxCajaOperacion.Name = "cbxCajaOperacion"
        Me.cbxCajaOperacion.Size = New System.Drawing.Size(153, 48)
        '
        'btnCerrarTurno
        '
        Me.btnCerrarTurno.Name = "btnCerrarTurno"
        Me.btnCerrarTurno.Size = New System.Drawing.Size(152, 22)
        Me.btnCerrarTurno.Text = "Cerrar Turno"
        '
        'lblPendiente
        '
        Me.lblPendiente.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPendiente.AutoSize = True
        Me.lblPendiente.BackColor = System.Drawing.Color.LightSalmon
        Me.lblPendiente.Location = New System.Drawing.Point(225, 7)
        Me.lblPendiente.Name = "lblPendiente"
        Me.lblPendiente.Size = New System.Drawing.Size(55, 13)
        Me.lblPendiente.TabIndex = 2
        Me.lblPendiente.Text = "Pendiente"
        '
        'lblPieDetalle
        '
        Me.lblPieDetalle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPieDetalle.AutoSize = True
        Me.lblPieDetalle.Location = New System.Drawing.Point(3, 341)
        Me.lblPieDetalle.Name = "lblPieDetalle"
        Me.lblPieDetalle.Size = New System.Drawing.Size(67, 13)
        Me.lblPieDetalle.TabIndex = 1
        Me.lblPieDetalle.Text = "Total Detalle"
        '
        'lblTitDetalle
        '
        Me.lblTitDetalle.AutoSize = True
        Me.lblTitDetalle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitDetalle.Location = New System.Drawing.Point(3, 7)
        Me.lblTitDetalle.Name = "lblTitDetalle"
        Me.lblTitDetalle.Size = New System.Drawing.Size(58, 16)
        Me.lblTitDetalle.TabIndex = 1
        Me.lblTitDetalle.Text = "Detalle"
        '
        'dgvDetalle
        '
        Me.dgvDetalle.AllowUserToAddRows = False
        Me.dgvDetalle.AllowUserToDeleteRows = False
        Me.dgvDetalle.AllowUserToResizeRows = False
        Me.dgvDetalle.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDetalle.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvDetalle.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvDetalle.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetalle.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colPendiente, Me.colCFPFecha, Me.colCFPTipo, Me.colCFPImporte, Me.colCFPFormaPago, Me.colCFPDetalle, Me.colCFPTransferencia})
        Me.dgvDetalle.ContextMenuStrip = Me.cbxDetalle
        Me.dgvDetalle.Location = New System.Drawing.Point(7, 28)
        Me.dgvDetalle.MultiSelect = False
        Me.dgvDetalle.Name = "dgvDetalle"
        Me.dgvDetalle.ReadOnly = True
        Me.dgvDetalle.RowHeadersVisible = False
        Me.dgvDetalle.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvDetalle.Size = New System.Drawing.Size(273, 310)
        Me.dgvDetalle.TabIndex = 0
        '
        'colPendiente
        '
        Me.colPendiente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colPendiente.HeaderText = ""
        Me.colPendiente.Name = "colPendiente"
        Me.colPendiente.ReadOnly = True
        Me.colPendiente.ToolTipText = "Pendiente"
        Me.colPendiente.Width = 5
        '
        'colCFPFecha
        '
        Me.colCFPFecha.DataPropertyName = "fechahora"
        DataGridViewCellStyle6.Format = "g"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.colCFPFecha.DefaultCellStyle = DataGridViewCellStyle6
        Me.colCFPFecha.HeaderText = "Fecha"
        Me.colCFPFecha.Name = "colCFPFecha"
        Me.colCFPFecha.ReadOnly = True
        Me.colCFPFecha.Width = 62
        '
        'colCFPTipo
        '
        Me.colCFPTipo.DataPropertyName = "tipo"
        Me.colCFPTipo.HeaderText = "Tipo"
        Me.colCFPTipo.Name = "colCFPTipo"
        Me.colCFPTipo.ReadOnly = True
        Me.colCFPTipo.Width = 53
        '
        'colCFPImporte
        '
        Me.colCFPImporte.DataPropertyName = "importe"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.colCFPImporte.DefaultCellStyle = DataGridViewCellStyle4
        Me.colCFPImporte.HeaderText = "Importe"
        Me.colCFPImporte.Name = "colCFPImporte"
        Me.colCFPImporte.ReadOnly = True
        Me.colCFPImporte.Width = 67
        '
        'colCFPFormaPago
        '
        Me.colCFPFormaPago.DataPropertyName = "vFormaPago"
        Me.colCFPFormaPago.HeaderText = "Forma de Pago"
        Me.colCFPFormaPago.Name = "colCFPFormaPago"
        Me.colCFPFormaPago.ReadOnly = True
        Me.colCFPFormaPago.Width = 104
        '
        'colCFPDetalle
        '
        Me.colCFPDetalle.HeaderText = "Detalle"
        Me.colCFPDetalle.Name = "colCFPDetalle"
        Me.colCFPDetalle.ReadOnly = True
        Me.colCFPDetalle.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colCFPDetalle.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colCFPDetalle.Width = 65
        '
        'colCFPTransferencia
        '
        Me.colCFPTransferencia.DataPropertyName = "vTransferenciaNro"
        Me.colCFPTransferencia.HeaderText = "Transferencia"
        Me.colCFPTransferencia.Name = "colCFPTransferencia"
        Me.colCFPTransferencia.ReadOnly = True
        Me.colCFPTransferencia.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colCFPTransferencia.Width = 97
        '
        'cbxDetalle
        '
        Me.cbxDetalle.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnReimprimir})
        Me.cbxDetalle.Name = "cbxDetalle"
        Me.cbxDetalle.Size = New System.Drawing.Size(134, 26)
        '
        'btnReimprimir
        '
        Me.btnReimprimir.Name = "btnReimprimir"
        Me.btnReimprimir.Size = New System.Drawing.Size(133, 22)
        Me.btnReimprimir.Text = "Reimprimir"
        '
        'FrmCajaOperacion
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.ClientSize = New System.Drawing.Size(684, 461)
        Me.Controls.Add(Me.spcTodo)
        Me.KeyPreview = True
        Me.Name = "FrmCajaOperacion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Turnos de Caja"
        Me.spcTodo.Panel1.ResumeLayout(False)
        Me.spcTodo.Panel2.ResumeLayout(False)
        CType(Me.spcTodo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcTodo.ResumeLayout(False)
        Me.gbxFiltros.ResumeLayout(False)
        Me.gbxFiltros.PerformLayout()
        CType(Me.cbxCaja, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbxUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcAbajo.Panel1.ResumeLayout(False)
        Me.spcAbajo.Panel1.PerformLayout()
        Me.spcAbajo.Panel2.ResumeLayout(False)
        Me.spcAbajo.Panel2.PerformLayout()
        CType(Me.spcAbajo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcAbajo.ResumeLayout(False)
        CType(Me.dgvCajaOperacion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cbxCajaOperacion.ResumeLayout(False)
        CType(Me.dgvDetalle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cbxDetalle.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents spcTodo As SplitContainer
    Friend WithEvents gbxFiltros As GroupBox
    Friend WithEvents spcAbajo As SplitContainer
    Friend WithEvents dgvCajaOperacion As DataGridView
    Friend WithEvents dgvDetalle As DataGridView
    Friend WithEvents lblTitOperaciones As Label
    Friend WithEvents lblTitDetalle As Label
    Friend WithEvents lblPieOperaciones As Label
    Friend WithEvents lblPieDetalle As Label
    Friend WithEvents lblBusCajero As Label
    Friend WithEvents lblBusHasta As Label
    Friend WithEvents lblDesde As Label
    Friend WithEvents btnBuscar As Button
    Friend WithEvents lblBusEstado As Label
    Friend WithEvents lblBusCaja As Label
    Friend WithEvents cbxCaja As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents cbxEstado As ComboBox
    Friend WithEvents cbxUsuario As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents dtpHasta As DateTimePicker
    Friend WithEvents dtpDesde As DateTimePicker
    Friend WithEvents cbxCajaOperacion As ContextMenuStrip
    Friend WithEvents cbxDetalle As ContextMenuStrip
    Friend WithEvents btnCerrarTurno As ToolStripMenuItem
    Friend WithEvents btnReimprimir As ToolStripMenuItem
    Friend WithEvents colCOpApertura As DataGridViewTextBoxColumn
    Friend WithEvents colCOpUsuario As DataGridViewTextBoxColumn
    Friend WithEvents colCOpCaja As DataGridViewTextBoxColumn
    Friend WithEvents colCOpCierre As DataGridViewTextBoxColumn
    Friend WithEvents lblPendiente As Label
    Friend WithEvents colPendiente As DataGridViewTextBoxColumn
    Friend WithEvents colCFPFecha As DataGridViewTextBoxColumn
    Friend WithEvents colCFPTipo As DataGridViewTextBoxColumn
    Friend WithEvents colCFPImporte As DataGridViewTextBoxColumn
    Friend WithEvents colCFPFormaPago As DataGridViewTextBoxColumn
    Friend WithEvents colCFPDetalle As DataGridViewLinkColumn
    Friend WithEvents colCFPTransferencia As DataGridViewTextBoxColumn
End Class
