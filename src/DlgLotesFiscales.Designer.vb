<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DlgLotesFiscales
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DlgLotesFiscales))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.dtpDesde = New System.Windows.Forms.DateTimePicker()
        Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
        Me.spcTodo = New System.Windows.Forms.SplitContainer()
        Me.gbxLote = New System.Windows.Forms.GroupBox()
        Me.cbxFiscales = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkSoloAbiertos = New System.Windows.Forms.CheckBox()
        Me.dgvLotes = New System.Windows.Forms.DataGridView()
        Me.cmsLote = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnCerrarLote = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteZToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CancelaDocumentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnCierreX = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnOpcionesAvanzadas = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnCerrarLoteSoloSistema = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnCerrarLoteSoloFiscal = New System.Windows.Forms.ToolStripMenuItem()
        Me.gbxLineas = New System.Windows.Forms.GroupBox()
        Me.dgvLineas = New System.Windows.Forms.DataGridView()
        Me.colLinFecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLinComprobante = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLinImporte = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnAbrirLote = New System.Windows.Forms.Button()
        Me.btnBuscar = New System.Windows.Forms.ToolStripButton()
        Me.colFiscal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNroLote = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFechaApertura = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDF = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFechaCierre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Usuario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.spcTodo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcTodo.Panel1.SuspendLayout()
        Me.spcTodo.Panel2.SuspendLayout()
        Me.spcTodo.SuspendLayout()
        Me.gbxLote.SuspendLayout()
        CType(Me.dgvLotes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsLote.SuspendLayout()
        Me.gbxLineas.SuspendLayout()
        CType(Me.dgvLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.ToolStripLabel2, Me.btnBuscar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(666, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolStripLabel1.Margin = New System.Windows.Forms.Padding(0, 1, 110, 2)
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(42, 22)
        Me.ToolStripLabel1.Text = "Desde:"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolStripLabel2.Margin = New System.Windows.Forms.Padding(0, 1, 110, 2)
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(40, 22)
        Me.ToolStripLabel2.Text = "Hasta:"
        '
        'dtpDesde
        '
        Me.dtpDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDesde.Location = New System.Drawing.Point(55, 0)
        Me.dtpDesde.Name = "dtpDesde"
        Me.dtpDesde.Size = New System.Drawing.Size(104, 21)
        Me.dtpDesde.TabIndex = 1
        '
        'dtpHasta
        '
        Me.dtpHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpHasta.Location = New System.Drawing.Point(204, 0)
        Me.dtpHasta.Name = "dtpHasta"
        Me.dtpHasta.Size = New System.Drawing.Size(104, 21)
        Me.dtpHasta.TabIndex = 1
        '
        'spcTodo
        '
        Me.spcTodo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcTodo.Location = New System.Drawing.Point(0, 25)
        Me.spcTodo.Name = "spcTodo"
        Me.spcTodo.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spcTodo.Panel1
        '
        Me.spcTodo.Panel1.Controls.Add(Me.gbxLote)
        '
        'spcTodo.Panel2
        '
        Me.spcTodo.Panel2.Controls.Add(Me.gbxLineas)
        Me.spcTodo.Size = New System.Drawing.Size(666, 369)
        Me.spcTodo.SplitterDistance = 154
        Me.spcTodo.TabIndex = 15
        '
        'gbxLote
        '
        Me.gbxLote.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxLote.Controls.Add(Me.btnAbrirLote)
        Me.gbxLote.Controls.Add(Me.cbxFiscales)
        Me.gbxLote.Controls.Add(Me.Label1)
        Me.gbxLote.Controls.Add(Me.chkSoloAbiertos)
        Me.gbxLote.Controls.Add(Me.dgvLotes)
        Me.gbxLote.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxLote.Location = New System.Drawing.Point(12, 3)
        Me.gbxLote.Name = "gbxLote"
        Me.gbxLote.Size = New System.Drawing.Size(642, 148)
        Me.gbxLote.TabIndex = 16
        Me.gbxLote.TabStop = False
        Me.gbxLote.Text = "Lotes"
        '
        'cbxFiscales
        '
        Me.cbxFiscales.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxFiscales.FormattingEnabled = True
        Me.cbxFiscales.Location = New System.Drawing.Point(55, 16)
        Me.cbxFiscales.Name = "cbxFiscales"
        Me.cbxFiscales.Size = New System.Drawing.Size(156, 21)
        Me.cbxFiscales.TabIndex = 15
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(6, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Fiscal:"
        '
        'chkSoloAbiertos
        '
        Me.chkSoloAbiertos.AutoSize = True
        Me.chkSoloAbiertos.ForeColor = System.Drawing.Color.White
        Me.chkSoloAbiertos.Location = New System.Drawing.Point(217, 18)
        Me.chkSoloAbiertos.Name = "chkSoloAbiertos"
        Me.chkSoloAbiertos.Size = New System.Drawing.Size(132, 17)
        Me.chkSoloAbiertos.TabIndex = 13
        Me.chkSoloAbiertos.Text = "Sólo lotes abiertos"
        Me.chkSoloAbiertos.UseVisualStyleBackColor = True
        '
        'dgvLotes
        '
        Me.dgvLotes.AllowUserToAddRows = False
        Me.dgvLotes.AllowUserToDeleteRows = False
        Me.dgvLotes.AllowUserToResizeRows = False
        Me.dgvLotes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvLotes.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.dgvLotes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLotes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colFiscal, Me.colNroLote, Me.colFechaApertura, Me.colTotal, Me.colDF, Me.colFechaCierre, Me.Usuario})
        Me.dgvLotes.ContextMenuStrip = Me.cmsLote
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvLotes.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvLotes.Location = New System.Drawing.Point(3, 43)
        Me.dgvLotes.MultiSelect = False
        Me.dgvLotes.Name = "dgvLotes"
        Me.dgvLotes.ReadOnly = True
        Me.dgvLotes.RowHeadersVisible = False
        Me.dgvLotes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvLotes.Size = New System.Drawing.Size(636, 102)
        Me.dgvLotes.TabIndex = 12
        '
        'cmsLote
        '
        Me.cmsLote.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCerrarLote, Me.ReporteZToolStripMenuItem, Me.ToolStripSeparator1, Me.CancelaDocumentoToolStripMenuItem, Me.btnCierreX, Me.ToolStripSeparator2, Me.btnOpcionesAvanzadas})
        Me.cmsLote.Name = "cmsLote"
        Me.cmsLote.Size = New System.Drawing.Size(185, 126)
        '
        'btnCerrarLote
        '
        Me.btnCerrarLote.Name = "btnCerrarLote"
        Me.btnCerrarLote.Size = New System.Drawing.Size(184, 22)
        Me.btnCerrarLote.Text = "Cerrar Lote (Cierre Z)"
        '
        'ReporteZToolStripMenuItem
        '
        Me.ReporteZToolStripMenuItem.Name = "ReporteZToolStripMenuItem"
        Me.ReporteZToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.ReporteZToolStripMenuItem.Text = "Reporte Z"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(181, 6)
        '
        'CancelaDocumentoToolStripMenuItem
        '
        Me.CancelaDocumentoToolStripMenuItem.Name = "CancelaDocumentoToolStripMenuItem"
        Me.CancelaDocumentoToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.CancelaDocumentoToolStripMenuItem.Text = "Cancela Documento"
        '
        'btnCierreX
        '
        Me.btnCierreX.Name = "btnCierreX"
        Me.btnCierreX.Size = New System.Drawing.Size(184, 22)
        Me.btnCierreX.Text = "Cierre X"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(181, 6)
        '
        'btnOpcionesAvanzadas
        '
        Me.btnOpcionesAvanzadas.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCerrarLoteSoloSistema, Me.btnCerrarLoteSoloFiscal})
        Me.btnOpcionesAvanzadas.Name = "btnOpcionesAvanzadas"
        Me.btnOpcionesAvanzadas.Size = New System.Drawing.Size(184, 22)
        Me.btnOpcionesAvanzadas.Text = "Opciones avanzadas"
        '
        'btnCerrarLoteSoloSistema
        '
        Me.btnCerrarLoteSoloSistema.Name = "btnCerrarLoteSoloSistema"
        Me.btnCerrarLoteSoloSistema.Size = New System.Drawing.Size(202, 22)
        Me.btnCerrarLoteSoloSistema.Text = "Cerrar Lote Solo Sistema"
        '
        'btnCerrarLoteSoloFiscal
        '
        Me.btnCerrarLoteSoloFiscal.Name = "btnCerrarLoteSoloFiscal"
        Me.btnCerrarLoteSoloFiscal.Size = New System.Drawing.Size(202, 22)
        Me.btnCerrarLoteSoloFiscal.Text = "Cerrar Lote Solo Fiscal"
        '
        'gbxLineas
        '
        Me.gbxLineas.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxLineas.Controls.Add(Me.dgvLineas)
        Me.gbxLineas.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxLineas.Location = New System.Drawing.Point(12, 3)
        Me.gbxLineas.Name = "gbxLineas"
        Me.gbxLineas.Size = New System.Drawing.Size(642, 196)
        Me.gbxLineas.TabIndex = 18
        Me.gbxLineas.TabStop = False
        Me.gbxLineas.Text = "Detalle"
        '
        'dgvLineas
        '
        Me.dgvLineas.AllowUserToAddRows = False
        Me.dgvLineas.AllowUserToDeleteRows = False
        Me.dgvLineas.AllowUserToResizeRows = False
        Me.dgvLineas.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.dgvLineas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLineas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colLinFecha, Me.colLinComprobante, Me.colLinImporte})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvLineas.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvLineas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvLineas.Location = New System.Drawing.Point(3, 17)
        Me.dgvLineas.MultiSelect = False
        Me.dgvLineas.Name = "dgvLineas"
        Me.dgvLineas.ReadOnly = True
        Me.dgvLineas.RowHeadersVisible = False
        Me.dgvLineas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvLineas.Size = New System.Drawing.Size(636, 176)
        Me.dgvLineas.TabIndex = 0
        '
        'colLinFecha
        '
        Me.colLinFecha.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colLinFecha.DataPropertyName = "v_fecha"
        Me.colLinFecha.HeaderText = "Fecha"
        Me.colLinFecha.Name = "colLinFecha"
        Me.colLinFecha.ReadOnly = True
        Me.colLinFecha.Width = 65
        '
        'colLinComprobante
        '
        Me.colLinComprobante.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colLinComprobante.DataPropertyName = "v_Comprobante"
        Me.colLinComprobante.HeaderText = "Comprobante"
        Me.colLinComprobante.Name = "colLinComprobante"
        Me.colLinComprobante.ReadOnly = True
        Me.colLinComprobante.Width = 110
        '
        'colLinImporte
        '
        Me.colLinImporte.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colLinImporte.DataPropertyName = "v_Importe"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "C2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.colLinImporte.DefaultCellStyle = DataGridViewCellStyle4
        Me.colLinImporte.HeaderText = "Importe"
        Me.colLinImporte.Name = "colLinImporte"
        Me.colLinImporte.ReadOnly = True
        Me.colLinImporte.Width = 78
        '
        'btnAbrirLote
        '
        Me.btnAbrirLote.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAbrirLote.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAbrirLote.Image = CType(resources.GetObject("btnAbrirLote.Image"), System.Drawing.Image)
        Me.btnAbrirLote.Location = New System.Drawing.Point(532, 16)
        Me.btnAbrirLote.Name = "btnAbrirLote"
        Me.btnAbrirLote.Size = New System.Drawing.Size(104, 23)
        Me.btnAbrirLote.TabIndex = 16
        Me.btnAbrirLote.Text = "Abrir Lote"
        Me.btnAbrirLote.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAbrirLote.UseVisualStyleBackColor = True
        Me.btnAbrirLote.Visible = False
        '
        'btnBuscar
        '
        Me.btnBuscar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBuscar.Image = CType(resources.GetObject("btnBuscar.Image"), System.Drawing.Image)
        Me.btnBuscar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBuscar.Name = "btnBuscar"
        Me.btnBuscar.Size = New System.Drawing.Size(62, 22)
        Me.btnBuscar.Text = "Buscar"
        '
        'colFiscal
        '
        Me.colFiscal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colFiscal.DataPropertyName = "v_Fiscal"
        Me.colFiscal.HeaderText = "Fiscal"
        Me.colFiscal.Name = "colFiscal"
        Me.colFiscal.ReadOnly = True
        Me.colFiscal.Width = 63
        '
        'colNroLote
        '
        Me.colNroLote.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colNroLote.DataPropertyName = "nro_lote"
        Me.colNroLote.HeaderText = "Nro. Lote"
        Me.colNroLote.Name = "colNroLote"
        Me.colNroLote.ReadOnly = True
        Me.colNroLote.Width = 84
        '
        'colFechaApertura
        '
        Me.colFechaApertura.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colFechaApertura.DataPropertyName = "fecha_apertura"
        Me.colFechaApertura.HeaderText = "Apertura"
        Me.colFechaApertura.Name = "colFechaApertura"
        Me.colFechaApertura.ReadOnly = True
        Me.colFechaApertura.Width = 82
        '
        'colTotal
        '
        Me.colTotal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colTotal.DataPropertyName = "v_Total"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "C2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.colTotal.DefaultCellStyle = DataGridViewCellStyle3
        Me.colTotal.HeaderText = "Total"
        Me.colTotal.Name = "colTotal"
        Me.colTotal.ReadOnly = True
        Me.colTotal.Width = 59
        '
        'colDF
        '
        Me.colDF.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colDF.DataPropertyName = "vDocumentosFiscales"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N0"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.colDF.DefaultCellStyle = DataGridViewCellStyle5
        Me.colDF.HeaderText = "D.F."
        Me.colDF.Name = "colDF"
        Me.colDF.ReadOnly = True
        Me.colDF.Width = 53
        '
        'colFechaCierre
        '
        Me.colFechaCierre.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colFechaCierre.DataPropertyName = "v_Fecha_cierre"
        Me.colFechaCierre.HeaderText = "Cierre"
        Me.colFechaCierre.Name = "colFechaCierre"
        Me.colFechaCierre.ReadOnly = True
        Me.colFechaCierre.Width = 68
        '
        'Usuario
        '
        Me.Usuario.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Usuario.DataPropertyName = "v_Usuario_AyN"
        Me.Usuario.HeaderText = "Usuario"
        Me.Usuario.Name = "Usuario"
        Me.Usuario.ReadOnly = True
        Me.Usuario.Width = 75
        '
        'DlgLotesFiscales
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(666, 394)
        Me.Controls.Add(Me.spcTodo)
        Me.Controls.Add(Me.dtpHasta)
        Me.Controls.Add(Me.dtpDesde)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "DlgLotesFiscales"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Administrar Lotes Fiscales"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.spcTodo.Panel1.ResumeLayout(False)
        Me.spcTodo.Panel2.ResumeLayout(False)
        CType(Me.spcTodo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcTodo.ResumeLayout(False)
        Me.gbxLote.ResumeLayout(False)
        Me.gbxLote.PerformLayout()
        CType(Me.dgvLotes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsLote.ResumeLayout(False)
        Me.gbxLineas.ResumeLayout(False)
        CType(Me.dgvLineas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents dtpDesde As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnBuscar As System.Windows.Forms.ToolStripButton
    Friend WithEvents spcTodo As System.Windows.Forms.SplitContainer
    Friend WithEvents gbxLote As System.Windows.Forms.GroupBox
    Friend WithEvents dgvLotes As System.Windows.Forms.DataGridView
    Friend WithEvents gbxLineas As System.Windows.Forms.GroupBox
    Friend WithEvents dgvLineas As System.Windows.Forms.DataGridView
    Friend WithEvents cmsLote As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnCerrarLote As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cbxFiscales As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkSoloAbiertos As System.Windows.Forms.CheckBox
    Friend WithEvents btnAbrirLote As System.Windows.Forms.Button
    Friend WithEvents ReporteZToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CancelaDocumentoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnCierreX As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnOpcionesAvanzadas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnCerrarLoteSoloSistema As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnCerrarLoteSoloFiscal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents colLinFecha As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLinComprobante As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLinImporte As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFiscal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colNroLote As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFechaApertura As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTotal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDF As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFechaCierre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Usuario As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
