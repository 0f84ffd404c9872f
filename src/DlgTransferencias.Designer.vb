<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DlgTransferencias
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DlgTransferencias))
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.spcTodo = New System.Windows.Forms.SplitContainer()
        Me.dgvTransferencias = New System.Windows.Forms.DataGridView()
        Me.cmsTransferencias = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnConfirmar = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnImprimir = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnEliminar = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.lklVerDetalles = New System.Windows.Forms.LinkLabel()
        Me.dgvLineas = New System.Windows.Forms.DataGridView()
        Me.colTipoPago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLinDetalle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLinImporte = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lklPendientes = New System.Windows.Forms.LinkLabel()
        Me.lklConfirmadas = New System.Windows.Forms.LinkLabel()
        Me.dtpDesde = New System.Windows.Forms.DateTimePicker()
        Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
        Me.lblDesde = New System.Windows.Forms.Label()
        Me.lblHasta = New System.Windows.Forms.Label()
        Me.gbxFiltros = New System.Windows.Forms.GroupBox()
        Me.lklRecibidas = New System.Windows.Forms.LinkLabel()
        Me.lklRealizadas = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnAceptarSeleccionadas = New System.Windows.Forms.Button()
        Me.colCheck = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colTransNro = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTransFecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTransOrigen = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTransfCaja = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvDestinoCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTransfCajaDestino = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTransTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTransRecibida = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUsuarioRegistro = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUsuarioRecibio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTransObservacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.spcTodo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcTodo.Panel1.SuspendLayout()
        Me.spcTodo.Panel2.SuspendLayout()
        Me.spcTodo.SuspendLayout()
        CType(Me.dgvTransferencias, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsTransferencias.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.dgvLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxFiltros.SuspendLayout()
        Me.SuspendLayout()
        '
        'spcTodo
        '
        Me.spcTodo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.spcTodo.Location = New System.Drawing.Point(0, 91)
        Me.spcTodo.Name = "spcTodo"
        '
        'spcTodo.Panel1
        '
        Me.spcTodo.Panel1.Controls.Add(Me.dgvTransferencias)
        '
        'spcTodo.Panel2
        '
        Me.spcTodo.Panel2.Controls.Add(Me.SplitContainer1)
        Me.spcTodo.Size = New System.Drawing.Size(737, 379)
        Me.spcTodo.SplitterDistance = 403
        Me.spcTodo.SplitterWidth = 8
        Me.spcTodo.TabIndex = 0
        '
        'dgvTransferencias
        '
        Me.dgvTransferencias.AllowUserToAddRows = False
        Me.dgvTransferencias.AllowUserToDeleteRows = False
        Me.dgvTransferencias.AllowUserToResizeRows = False
        Me.dgvTransferencias.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgvTransferencias.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvTransferencias.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.dgvTransferencias.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTransferencias.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCheck, Me.colTransNro, Me.colTransFecha, Me.colTransOrigen, Me.colTransfCaja, Me.dgvDestinoCol, Me.colTransfCajaDestino, Me.colTransTotal, Me.colTransRecibida, Me.colUsuarioRegistro, Me.colUsuarioRecibio, Me.colTransObservacion})
        Me.dgvTransferencias.ContextMenuStrip = Me.cmsTransferencias
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvTransferencias.DefaultCellStyle = DataGridViewCellStyle13
        Me.dgvTransferencias.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTransferencias.Location = New System.Drawing.Point(0, 0)
        Me.dgvTransferencias.MultiSelect = False
        Me.dgvTransferencias.Name = "dgvTransferencias"
        Me.dgvTransferencias.ReadOnly = True
        Me.dgvTransferencias.RowHeadersVisible = False
        Me.dgvTransferencias.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvTransferencias.Size = New System.Drawing.Size(403, 379)
        Me.dgvTransferencias.TabIndex = 1
        '
        'cmsTransferencias
        '
        Me.cmsTransferencias.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnConfirmar, Me.btnImprimir, Me.btnEliminar})
        Me.cmsTransferencias.Name = "ContextMenuStrip1"
        Me.cmsTransferencias.Size = New System.Drawing.Size(187, 70)
        '
        'btnConfirmar
        '
        Me.btnConfirmar.Image = CType(resources.GetObject("btnConfirmar.Image"), System.Drawing.Image)
        Me.btnConfirmar.Name = "btnConfirmar"
        Me.btnConfirmar.Size = New System.Drawing.Size(186, 22)
        Me.btnConfirmar.Text = "Confirmar Recepción"
        '
        'btnImprimir
        '
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(186, 22)
        Me.btnImprimir.Text = "Reimprimir"
        '
        'btnEliminar
        '
        Me.btnEliminar.Name = "btnEliminar"
        Me.btnEliminar.Size = New System.Drawing.Size(186, 22)
        Me.btnEliminar.Text = "Eliminar"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.lklVerDetalles)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.dgvLineas)
        Me.SplitContainer1.Size = New System.Drawing.Size(326, 379)
        Me.SplitContainer1.SplitterDistance = 28
        Me.SplitContainer1.TabIndex = 6
        '
        'lklVerDetalles
        '
        Me.lklVerDetalles.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lklVerDetalles.AutoSize = True
        Me.lklVerDetalles.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lklVerDetalles.LinkColor = System.Drawing.Color.RoyalBlue
        Me.lklVerDetalles.Location = New System.Drawing.Point(234, 7)
        Me.lklVerDetalles.Name = "lklVerDetalles"
        Me.lklVerDetalles.Size = New System.Drawing.Size(82, 14)
        Me.lklVerDetalles.TabIndex = 4
        Me.lklVerDetalles.TabStop = True
        Me.lklVerDetalles.Text = "Ver Detalles"
        '
        'dgvLineas
        '
        Me.dgvLineas.AllowUserToAddRows = False
        Me.dgvLineas.AllowUserToDeleteRows = False
        Me.dgvLineas.AllowUserToResizeRows = False
        Me.dgvLineas.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgvLineas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvLineas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLineas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colTipoPago, Me.colLinDetalle, Me.colLinImporte})
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvLineas.DefaultCellStyle = DataGridViewCellStyle17
        Me.dgvLineas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvLineas.Location = New System.Drawing.Point(0, 0)
        Me.dgvLineas.MultiSelect = false
        Me.dgvLineas.Name = "dgvLineas"
        Me.dgvLineas.ReadOnly = True
        Me.dgvLineas.RowHeadersVisible = false
        Me.dgvLineas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvLineas.Size = New System.Drawing.Size(326, 347)
        Me.dgvLineas.TabIndex = 3
        '
        'colTipoPago
        '
        Me.colTipoPago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colTipoPago.DataPropertyName = "TipoPago"
        Me.colTipoPago.HeaderText = "Tipo"
        Me.colTipoPago.Name = "colTipoPago"
        Me.colTipoPago.ReadOnly = True
        Me.colTipoPago.Width = 56
        '
        'colLinDetalle
        '
        Me.colLinDetalle.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colLinDetalle.DataPropertyName = "Detalle"
        Me.colLinDetalle.HeaderText = "Detalle"
        Me.colLinDetalle.Name = "colLinDetalle"
        Me.colLinDetalle.ReadOnly = True
        Me.colLinDetalle.Width = 200
        '
        'colLinImporte
        '
        Me.colLinImporte.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colLinImporte.DataPropertyName = "Importe"
        DataGridViewCellStyle15.Format = "N2"
        DataGridViewCellStyle15.NullValue = Nothing
        Me.colLinImporte.DefaultCellStyle = DataGridViewCellStyle15
        Me.colLinImporte.HeaderText = "Importe"
        Me.colLinImporte.Name = "colLinImporte"
        Me.colLinImporte.ReadOnly = True
        Me.colLinImporte.Width = 78
        '
        'lklPendientes
        '
        Me.lklPendientes.BackColor = System.Drawing.Color.Firebrick
        Me.lklPendientes.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lklPendientes.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lklPendientes.LinkColor = System.Drawing.Color.White
        Me.lklPendientes.LinkVisited = True
        Me.lklPendientes.Location = New System.Drawing.Point(12, 67)
        Me.lklPendientes.Name = "lklPendientes"
        Me.lklPendientes.Size = New System.Drawing.Size(96, 21)
        Me.lklPendientes.TabIndex = 3
        Me.lklPendientes.TabStop = True
        Me.lklPendientes.Text = "Pendientes"
        Me.lklPendientes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lklPendientes.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'lklConfirmadas
        '
        Me.lklConfirmadas.BackColor = System.Drawing.Color.ForestGreen
        Me.lklConfirmadas.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lklConfirmadas.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lklConfirmadas.LinkColor = System.Drawing.Color.White
        Me.lklConfirmadas.Location = New System.Drawing.Point(114, 67)
        Me.lklConfirmadas.Name = "lklConfirmadas"
        Me.lklConfirmadas.Size = New System.Drawing.Size(107, 21)
        Me.lklConfirmadas.TabIndex = 3
        Me.lklConfirmadas.TabStop = True
        Me.lklConfirmadas.Text = "Confirmadas"
        Me.lklConfirmadas.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lklConfirmadas.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'dtpDesde
        '
        Me.dtpDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDesde.Location = New System.Drawing.Point(297, 20)
        Me.dtpDesde.Name = "dtpDesde"
        Me.dtpDesde.Size = New System.Drawing.Size(121, 21)
        Me.dtpDesde.TabIndex = 4
        '
        'dtpHasta
        '
        Me.dtpHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpHasta.Location = New System.Drawing.Point(474, 20)
        Me.dtpHasta.Name = "dtpHasta"
        Me.dtpHasta.Size = New System.Drawing.Size(121, 21)
        Me.dtpHasta.TabIndex = 4
        '
        'lblDesde
        '
        Me.lblDesde.AutoSize = True
        Me.lblDesde.ForeColor = System.Drawing.Color.White
        Me.lblDesde.Location = New System.Drawing.Point(243, 23)
        Me.lblDesde.Name = "lblDesde"
        Me.lblDesde.Size = New System.Drawing.Size(48, 13)
        Me.lblDesde.TabIndex = 5
        Me.lblDesde.Text = "Desde:"
        '
        'lblHasta
        '
        Me.lblHasta.AutoSize = True
        Me.lblHasta.ForeColor = System.Drawing.Color.White
        Me.lblHasta.Location = New System.Drawing.Point(424, 22)
        Me.lblHasta.Name = "lblHasta"
        Me.lblHasta.Size = New System.Drawing.Size(44, 13)
        Me.lblHasta.TabIndex = 5
        Me.lblHasta.Text = "Hasta:"
        '
        'gbxFiltros
        '
        Me.gbxFiltros.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxFiltros.Controls.Add(Me.dtpHasta)
        Me.gbxFiltros.Controls.Add(Me.lklRecibidas)
        Me.gbxFiltros.Controls.Add(Me.lblHasta)
        Me.gbxFiltros.Controls.Add(Me.lklRealizadas)
        Me.gbxFiltros.Controls.Add(Me.Label1)
        Me.gbxFiltros.Controls.Add(Me.lblDesde)
        Me.gbxFiltros.Controls.Add(Me.dtpDesde)
        Me.gbxFiltros.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxFiltros.Location = New System.Drawing.Point(12, 3)
        Me.gbxFiltros.Name = "gbxFiltros"
        Me.gbxFiltros.Size = New System.Drawing.Size(715, 54)
        Me.gbxFiltros.TabIndex = 6
        Me.gbxFiltros.TabStop = false
        Me.gbxFiltros.Text = "Transferencias"
        '
        'lklRecibidas
        '
        Me.lklRecibidas.AutoSize = True
        Me.lklRecibidas.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lklRecibidas.LinkColor = System.Drawing.Color.RoyalBlue
        Me.lklRecibidas.Location = New System.Drawing.Point(157, 20)
        Me.lklRecibidas.Name = "lklRecibidas"
        Me.lklRecibidas.Size = New System.Drawing.Size(66, 14)
        Me.lklRecibidas.TabIndex = 3
        Me.lklRecibidas.TabStop = True
        Me.lklRecibidas.Text = "Recibidas"
        '
        'lklRealizadas
        '
        Me.lklRealizadas.AutoSize = True
        Me.lklRealizadas.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lklRealizadas.LinkColor = System.Drawing.Color.RoyalBlue
        Me.lklRealizadas.LinkVisited = true
        Me.lklRealizadas.Location = New System.Drawing.Point(23, 18)
        Me.lklRealizadas.Name = "lklRealizadas"
        Me.lklRealizadas.Size = New System.Drawing.Size(96, 18)
        Me.lklRealizadas.TabIndex = 3
        Me.lklRealizadas.TabStop = True
        Me.lklRealizadas.Text = "Realizadas"
        Me.lklRealizadas.VisitedLinkColor = System.Drawing.Color.RoyalBlue
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(131, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(12, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "|"
        '
        'btnAceptarSeleccionadas
        '
        Me.btnAceptarSeleccionadas.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAceptarSeleccionadas.ForeColor = System.Drawing.Color.Black
        Me.btnAceptarSeleccionadas.Location = New System.Drawing.Point(560, 63)
        Me.btnAceptarSeleccionadas.Name = "btnAceptarSeleccionadas"
        Me.btnAceptarSeleccionadas.Size = New System.Drawing.Size(167, 25)
        Me.btnAceptarSeleccionadas.TabIndex = 7
        Me.btnAceptarSeleccionadas.Text = "Aceptar Seleccionadas"
        Me.btnAceptarSeleccionadas.UseVisualStyleBackColor = True
        Me.btnAceptarSeleccionadas.Visible = false
        '
        'colCheck
        '
        Me.colCheck.HeaderText = ""
        Me.colCheck.Name = "colCheck"
        Me.colCheck.ReadOnly = True
        Me.colCheck.Width = 30
        '
        'colTransNro
        '
        Me.colTransNro.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colTransNro.DataPropertyName = "nro_transferencia"
        Me.colTransNro.HeaderText = "Nro"
        Me.colTransNro.Name = "colTransNro"
        Me.colTransNro.ReadOnly = True
        Me.colTransNro.Width = 52
        '
        'colTransFecha
        '
        Me.colTransFecha.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colTransFecha.DataPropertyName = "fechahora_origen"
        DataGridViewCellStyle14.Format = "g"
        DataGridViewCellStyle14.NullValue = Nothing
        Me.colTransFecha.DefaultCellStyle = DataGridViewCellStyle14
        Me.colTransFecha.HeaderText = "Fecha"
        Me.colTransFecha.Name = "colTransFecha"
        Me.colTransFecha.ReadOnly = True
        Me.colTransFecha.Width = 65
        '
        'colTransOrigen
        '
        Me.colTransOrigen.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colTransOrigen.DataPropertyName = "vSucursalCajaOrigen"
        Me.colTransOrigen.HeaderText = "Origen"
        Me.colTransOrigen.Name = "colTransOrigen"
        Me.colTransOrigen.ReadOnly = True
        Me.colTransOrigen.Width = 70
        '
        'colTransfCaja
        '
        Me.colTransfCaja.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colTransfCaja.DataPropertyName = "vCajaOrigen"
        Me.colTransfCaja.HeaderText = "Caja Origen"
        Me.colTransfCaja.Name = "colTransfCaja"
        Me.colTransfCaja.ReadOnly = True
        Me.colTransfCaja.Width = 101
        '
        'dgvDestinoCol
        '
        Me.dgvDestinoCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.dgvDestinoCol.DataPropertyName = "vSucursalCajaDestino"
        Me.dgvDestinoCol.HeaderText = "Destino"
        Me.dgvDestinoCol.Name = "dgvDestinoCol"
        Me.dgvDestinoCol.ReadOnly = True
        Me.dgvDestinoCol.Width = 75
        '
        'colTransfCajaDestino
        '
        Me.colTransfCajaDestino.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colTransfCajaDestino.DataPropertyName = "vCajaDestino"
        Me.colTransfCajaDestino.HeaderText = "Caja Destino"
        Me.colTransfCajaDestino.Name = "colTransfCajaDestino"
        Me.colTransfCajaDestino.ReadOnly = True
        Me.colTransfCajaDestino.Width = 106
        '
        'colTransTotal
        '
        Me.colTransTotal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colTransTotal.DataPropertyName = "v_total_transferencia"
        DataGridViewCellStyle16.Format = "C2"
        DataGridViewCellStyle16.NullValue = Nothing
        Me.colTransTotal.DefaultCellStyle = DataGridViewCellStyle16
        Me.colTransTotal.HeaderText = "Total"
        Me.colTransTotal.Name = "colTransTotal"
        Me.colTransTotal.ReadOnly = True
        Me.colTransTotal.Width = 59
        '
        'colTransRecibida
        '
        Me.colTransRecibida.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colTransRecibida.DataPropertyName = "fechahora_recibido"
        Me.colTransRecibida.HeaderText = "Recibida"
        Me.colTransRecibida.Name = "colTransRecibida"
        Me.colTransRecibida.ReadOnly = True
        Me.colTransRecibida.Width = 80
        '
        'colUsuarioRegistro
        '
        Me.colUsuarioRegistro.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colUsuarioRegistro.DataPropertyName = "vApeyNomRegistro"
        Me.colUsuarioRegistro.HeaderText = "Usuario Registró"
        Me.colUsuarioRegistro.Name = "colUsuarioRegistro"
        Me.colUsuarioRegistro.ReadOnly = True
        Me.colUsuarioRegistro.ToolTipText = "Usuario que lo registró"
        Me.colUsuarioRegistro.Width = 126
        '
        'colUsuarioRecibio
        '
        Me.colUsuarioRecibio.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colUsuarioRecibio.DataPropertyName = "vApeyNomRecibio"
        Me.colUsuarioRecibio.HeaderText = "Usuario Recibió"
        Me.colUsuarioRecibio.Name = "colUsuarioRecibio"
        Me.colUsuarioRecibio.ReadOnly = True
        Me.colUsuarioRecibio.ToolTipText = "Usuario que lo recibió"
        Me.colUsuarioRecibio.Width = 120
        '
        'colTransObservacion
        '
        Me.colTransObservacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colTransObservacion.DataPropertyName = "vObservacion"
        Me.colTransObservacion.HeaderText = "Observación"
        Me.colTransObservacion.Name = "colTransObservacion"
        Me.colTransObservacion.ReadOnly = True
        Me.colTransObservacion.ToolTipText = "Observación ingresada al hacer la transferencia"
        Me.colTransObservacion.Width = 200
        '
        'DlgTransferencias
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(739, 468)
        Me.Controls.Add(Me.btnAceptarSeleccionadas)
        Me.Controls.Add(Me.gbxFiltros)
        Me.Controls.Add(Me.spcTodo)
        Me.Controls.Add(Me.lklPendientes)
        Me.Controls.Add(Me.lklConfirmadas)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = true
        Me.Name = "DlgTransferencias"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Transferencias de Caja"
        Me.spcTodo.Panel1.ResumeLayout(false)
        Me.spcTodo.Panel2.ResumeLayout(false)
        CType(Me.spcTodo, System.ComponentModel.ISupportInitialize).EndInit
        Me.spcTodo.ResumeLayout(false)
        CType(Me.dgvTransferencias, System.ComponentModel.ISupportInitialize).EndInit
        Me.cmsTransferencias.ResumeLayout(false)
        Me.SplitContainer1.Panel1.ResumeLayout(false)
        Me.SplitContainer1.Panel1.PerformLayout
        Me.SplitContainer1.Panel2.ResumeLayout(false)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit
        Me.SplitContainer1.ResumeLayout(false)
        CType(Me.dgvLineas, System.ComponentModel.ISupportInitialize).EndInit
        Me.gbxFiltros.ResumeLayout(false)
        Me.gbxFiltros.PerformLayout
        Me.ResumeLayout(false)

End Sub

    Friend WithEvents spcTodo As System.Windows.Forms.SplitContainer
    Friend WithEvents dgvTransferencias As System.Windows.Forms.DataGridView
    Friend WithEvents dgvLineas As System.Windows.Forms.DataGridView
    Friend WithEvents cmsTransferencias As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnConfirmar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnImprimir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lklPendientes As System.Windows.Forms.LinkLabel
    Friend WithEvents lklConfirmadas As System.Windows.Forms.LinkLabel
    Friend WithEvents dtpDesde As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDesde As System.Windows.Forms.Label
    Friend WithEvents lblHasta As System.Windows.Forms.Label
    Friend WithEvents gbxFiltros As System.Windows.Forms.GroupBox
    Friend WithEvents lklRecibidas As System.Windows.Forms.LinkLabel
    Friend WithEvents lklRealizadas As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnEliminar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents lklVerDetalles As System.Windows.Forms.LinkLabel
    Friend WithEvents colTipoPago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLinDetalle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLinImporte As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTransNro As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTransFecha As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTransOrigen As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTransfCaja As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvDestinoCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTransfCajaDestino As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTransTotal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTransRecibida As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUsuarioRegistro As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUsuarioRecibio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTransObservacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnAceptarSeleccionadas As Button
    Friend WithEvents colCheck As DataGridViewCheckBoxColumn
End Class
