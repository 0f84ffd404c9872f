<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmRendicionCobranzasContratos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmRendicionCobranzasContratos))
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnBuscarRecibo = New System.Windows.Forms.Button()
        Me.dtpFechaRecibo = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GridFinder1 = New modFunciones.GridFinder()
        Me.btnAgregarTodos = New System.Windows.Forms.Button()
        Me.lblNroRecibo = New System.Windows.Forms.Label()
        Me.txtNroRecibo = New System.Windows.Forms.TextBox()
        Me.lblCobrador = New System.Windows.Forms.Label()
        Me.cbxCobrador = New System.Windows.Forms.ComboBox()
        Me.cmsDgvRecibos = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnQuitarRecibo = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnVerDetalleDeuda = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnConfirmar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.lblTotalReg = New System.Windows.Forms.Label()
        Me.btnExcel = New System.Windows.Forms.Button()
        Me.gbxDatosRecibo = New System.Windows.Forms.GroupBox()
        Me.cbxAutFechaRec = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.gbxTotales = New System.Windows.Forms.GroupBox()
        Me.tabPrincipal = New System.Windows.Forms.TabControl()
        Me.tbpRendicion = New System.Windows.Forms.TabPage()
        Me.lblDeOtroCobrador = New System.Windows.Forms.Label()
        Me.txtDeOtroCobrador = New System.Windows.Forms.TextBox()
        Me.btnImprimirRecibosPendientes = New System.Windows.Forms.Button()
        Me.gbxComisiones = New System.Windows.Forms.GroupBox()
        Me.lblTotalComisiones = New System.Windows.Forms.Label()
        Me.dgvRecibos = New System.Windows.Forms.DataGridView()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnModificarPagos = New System.Windows.Forms.ToolStripMenuItem()
        Me.colNroFactura = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFechaFactura = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDetalle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colObservacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colImprote = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTieneCuotasImpagas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colInfoComision = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colComision = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDetallePagos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.recibo_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnVerComprobanteAdjunto = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1.SuspendLayout()
        Me.cmsDgvRecibos.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxDatosRecibo.SuspendLayout()
        Me.gbxTotales.SuspendLayout()
        Me.tabPrincipal.SuspendLayout()
        Me.tbpRendicion.SuspendLayout()
        Me.gbxComisiones.SuspendLayout()
        CType(Me.dgvRecibos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnBuscarRecibo
        '
        Me.btnBuscarRecibo.Location = New System.Drawing.Point(330, 50)
        Me.btnBuscarRecibo.Name = "btnBuscarRecibo"
        Me.btnBuscarRecibo.Size = New System.Drawing.Size(75, 23)
        Me.btnBuscarRecibo.TabIndex = 2
        Me.btnBuscarRecibo.Text = "Buscar"
        Me.btnBuscarRecibo.UseVisualStyleBackColor = True
        '
        'dtpFechaRecibo
        '
        Me.dtpFechaRecibo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaRecibo.Location = New System.Drawing.Point(128, 13)
        Me.dtpFechaRecibo.Name = "dtpFechaRecibo"
        Me.dtpFechaRecibo.Size = New System.Drawing.Size(109, 20)
        Me.dtpFechaRecibo.TabIndex = 4
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.GridFinder1)
        Me.GroupBox1.Controls.Add(Me.btnAgregarTodos)
        Me.GroupBox1.Controls.Add(Me.lblNroRecibo)
        Me.GroupBox1.Controls.Add(Me.txtNroRecibo)
        Me.GroupBox1.Controls.Add(Me.lblCobrador)
        Me.GroupBox1.Controls.Add(Me.cbxCobrador)
        Me.GroupBox1.Controls.Add(Me.btnBuscarRecibo)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(565, 78)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Filtros"
        '
        'GridFinder1
        '
        Me.GridFinder1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridFinder1.Location = New System.Drawing.Point(314, -3)
        Me.GridFinder1.Name = "GridFinder1"
        Me.GridFinder1.Size = New System.Drawing.Size(253, 51)
        Me.GridFinder1.TabIndex = 8
        '
        'btnAgregarTodos
        '
        Me.btnAgregarTodos.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAgregarTodos.Image = CType(resources.GetObject("btnAgregarTodos.Image"), System.Drawing.Image)
        Me.btnAgregarTodos.Location = New System.Drawing.Point(523, 26)
        Me.btnAgregarTodos.Name = "btnAgregarTodos"
        Me.btnAgregarTodos.Size = New System.Drawing.Size(37, 34)
        Me.btnAgregarTodos.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.btnAgregarTodos, "Agregar Todos los Recibos Pendientes")
        Me.btnAgregarTodos.UseVisualStyleBackColor = True
        '
        'lblNroRecibo
        '
        Me.lblNroRecibo.AutoSize = True
        Me.lblNroRecibo.Location = New System.Drawing.Point(16, 54)
        Me.lblNroRecibo.Name = "lblNroRecibo"
        Me.lblNroRecibo.Size = New System.Drawing.Size(67, 13)
        Me.lblNroRecibo.TabIndex = 6
        Me.lblNroRecibo.Text = "Nro. Recibo:"
        '
        'txtNroRecibo
        '
        Me.txtNroRecibo.Location = New System.Drawing.Point(108, 51)
        Me.txtNroRecibo.Name = "txtNroRecibo"
        Me.txtNroRecibo.Size = New System.Drawing.Size(180, 20)
        Me.txtNroRecibo.TabIndex = 5
        '
        'lblCobrador
        '
        Me.lblCobrador.AutoSize = True
        Me.lblCobrador.Location = New System.Drawing.Point(16, 25)
        Me.lblCobrador.Name = "lblCobrador"
        Me.lblCobrador.Size = New System.Drawing.Size(53, 13)
        Me.lblCobrador.TabIndex = 3
        Me.lblCobrador.Text = "Cobrador:"
        '
        'cbxCobrador
        '
        Me.cbxCobrador.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxCobrador.FormattingEnabled = True
        Me.cbxCobrador.Location = New System.Drawing.Point(108, 22)
        Me.cbxCobrador.Name = "cbxCobrador"
        Me.cbxCobrador.Size = New System.Drawing.Size(297, 21)
        Me.cbxCobrador.TabIndex = 4
        '
        'cmsDgvRecibos
        '
        Me.cmsDgvRecibos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnQuitarRecibo, Me.btnVerDetalleDeuda, Me.btnModificarPagos, Me.btnVerComprobanteAdjunto})
        Me.cmsDgvRecibos.Name = "cmsDgvProceso"
        Me.cmsDgvRecibos.Size = New System.Drawing.Size(214, 114)
        '
        'btnQuitarRecibo
        '
        Me.btnQuitarRecibo.Image = CType(resources.GetObject("btnQuitarRecibo.Image"), System.Drawing.Image)
        Me.btnQuitarRecibo.Name = "btnQuitarRecibo"
        Me.btnQuitarRecibo.Size = New System.Drawing.Size(213, 22)
        Me.btnQuitarRecibo.Text = "Quitar"
        '
        'btnVerDetalleDeuda
        '
        Me.btnVerDetalleDeuda.Image = CType(resources.GetObject("btnVerDetalleDeuda.Image"), System.Drawing.Image)
        Me.btnVerDetalleDeuda.Name = "btnVerDetalleDeuda"
        Me.btnVerDetalleDeuda.Size = New System.Drawing.Size(213, 22)
        Me.btnVerDetalleDeuda.Text = "Ver Detalle Deuda"
        '
        'btnConfirmar
        '
        Me.btnConfirmar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConfirmar.Location = New System.Drawing.Point(414, 429)
        Me.btnConfirmar.Name = "btnConfirmar"
        Me.btnConfirmar.Size = New System.Drawing.Size(75, 23)
        Me.btnConfirmar.TabIndex = 7
        Me.btnConfirmar.Text = "Confirmar"
        Me.btnConfirmar.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.Location = New System.Drawing.Point(495, 429)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(75, 23)
        Me.btnCancelar.TabIndex = 8
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'lblTotal
        '
        Me.lblTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.Location = New System.Drawing.Point(6, 56)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(55, 15)
        Me.lblTotal.TabIndex = 10
        Me.lblTotal.Text = "Total: 0"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'lblTotalReg
        '
        Me.lblTotalReg.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotalReg.AutoSize = True
        Me.lblTotalReg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalReg.Location = New System.Drawing.Point(6, 27)
        Me.lblTotalReg.Name = "lblTotalReg"
        Me.lblTotalReg.Size = New System.Drawing.Size(120, 15)
        Me.lblTotalReg.TabIndex = 11
        Me.lblTotalReg.Text = "Total Registros: 0"
        '
        'btnExcel
        '
        Me.btnExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExcel.Image = CType(resources.GetObject("btnExcel.Image"), System.Drawing.Image)
        Me.btnExcel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExcel.Location = New System.Drawing.Point(8, 429)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(75, 23)
        Me.btnExcel.TabIndex = 7
        Me.btnExcel.Tag = "Exportar a Excel"
        Me.btnExcel.Text = "Exportar"
        Me.btnExcel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnExcel.UseVisualStyleBackColor = True
        '
        'gbxDatosRecibo
        '
        Me.gbxDatosRecibo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbxDatosRecibo.Controls.Add(Me.cbxAutFechaRec)
        Me.gbxDatosRecibo.Controls.Add(Me.Label2)
        Me.gbxDatosRecibo.Controls.Add(Me.dtpFechaRecibo)
        Me.gbxDatosRecibo.Location = New System.Drawing.Point(8, 339)
        Me.gbxDatosRecibo.Name = "gbxDatosRecibo"
        Me.gbxDatosRecibo.Size = New System.Drawing.Size(248, 42)
        Me.gbxDatosRecibo.TabIndex = 12
        Me.gbxDatosRecibo.TabStop = False
        '
        'cbxAutFechaRec
        '
        Me.cbxAutFechaRec.AutoSize = True
        Me.cbxAutFechaRec.Location = New System.Drawing.Point(6, 16)
        Me.cbxAutFechaRec.Name = "cbxAutFechaRec"
        Me.cbxAutFechaRec.Size = New System.Drawing.Size(15, 14)
        Me.cbxAutFechaRec.TabIndex = 14
        Me.cbxAutFechaRec.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(27, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(94, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Fecha del Recibo:"
        '
        'gbxTotales
        '
        Me.gbxTotales.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxTotales.Controls.Add(Me.lblTotalReg)
        Me.gbxTotales.Controls.Add(Me.lblTotal)
        Me.gbxTotales.Location = New System.Drawing.Point(262, 339)
        Me.gbxTotales.Name = "gbxTotales"
        Me.gbxTotales.Size = New System.Drawing.Size(311, 84)
        Me.gbxTotales.TabIndex = 13
        Me.gbxTotales.TabStop = False
        Me.gbxTotales.Text = "Totales"
        '
        'tabPrincipal
        '
        Me.tabPrincipal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabPrincipal.Controls.Add(Me.tbpRendicion)
        Me.tabPrincipal.Location = New System.Drawing.Point(5, 4)
        Me.tabPrincipal.Name = "tabPrincipal"
        Me.tabPrincipal.SelectedIndex = 0
        Me.tabPrincipal.Size = New System.Drawing.Size(588, 484)
        Me.tabPrincipal.TabIndex = 14
        '
        'tbpRendicion
        '
        Me.tbpRendicion.Controls.Add(Me.lblDeOtroCobrador)
        Me.tbpRendicion.Controls.Add(Me.txtDeOtroCobrador)
        Me.tbpRendicion.Controls.Add(Me.btnImprimirRecibosPendientes)
        Me.tbpRendicion.Controls.Add(Me.gbxComisiones)
        Me.tbpRendicion.Controls.Add(Me.dgvRecibos)
        Me.tbpRendicion.Controls.Add(Me.GroupBox1)
        Me.tbpRendicion.Controls.Add(Me.gbxTotales)
        Me.tbpRendicion.Controls.Add(Me.gbxDatosRecibo)
        Me.tbpRendicion.Controls.Add(Me.btnCancelar)
        Me.tbpRendicion.Controls.Add(Me.btnConfirmar)
        Me.tbpRendicion.Controls.Add(Me.btnExcel)
        Me.tbpRendicion.Location = New System.Drawing.Point(4, 22)
        Me.tbpRendicion.Name = "tbpRendicion"
        Me.tbpRendicion.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpRendicion.Size = New System.Drawing.Size(580, 458)
        Me.tbpRendicion.TabIndex = 0
        Me.tbpRendicion.Text = "Rendición"
        Me.tbpRendicion.UseVisualStyleBackColor = True
        '
        'lblDeOtroCobrador
        '
        Me.lblDeOtroCobrador.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDeOtroCobrador.AutoSize = True
        Me.lblDeOtroCobrador.Location = New System.Drawing.Point(181, 435)
        Me.lblDeOtroCobrador.Name = "lblDeOtroCobrador"
        Me.lblDeOtroCobrador.Size = New System.Drawing.Size(132, 13)
        Me.lblDeOtroCobrador.TabIndex = 18
        Me.lblDeOtroCobrador.Text = "Pertenece a otro Cobrador"
        '
        'txtDeOtroCobrador
        '
        Me.txtDeOtroCobrador.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtDeOtroCobrador.BackColor = System.Drawing.Color.Gold
        Me.txtDeOtroCobrador.Location = New System.Drawing.Point(156, 431)
        Me.txtDeOtroCobrador.Name = "txtDeOtroCobrador"
        Me.txtDeOtroCobrador.Size = New System.Drawing.Size(19, 20)
        Me.txtDeOtroCobrador.TabIndex = 17
        '
        'btnImprimirRecibosPendientes
        '
        Me.btnImprimirRecibosPendientes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnImprimirRecibosPendientes.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnImprimirRecibosPendientes.Location = New System.Drawing.Point(89, 429)
        Me.btnImprimirRecibosPendientes.Name = "btnImprimirRecibosPendientes"
        Me.btnImprimirRecibosPendientes.Size = New System.Drawing.Size(59, 23)
        Me.btnImprimirRecibosPendientes.TabIndex = 16
        Me.btnImprimirRecibosPendientes.Tag = ""
        Me.btnImprimirRecibosPendientes.Text = "Imprimir"
        Me.ToolTip1.SetToolTip(Me.btnImprimirRecibosPendientes, "Imprimir Reportes Recibos Pendientes")
        Me.btnImprimirRecibosPendientes.UseVisualStyleBackColor = True
        '
        'gbxComisiones
        '
        Me.gbxComisiones.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbxComisiones.Controls.Add(Me.lblTotalComisiones)
        Me.gbxComisiones.Location = New System.Drawing.Point(8, 383)
        Me.gbxComisiones.Name = "gbxComisiones"
        Me.gbxComisiones.Size = New System.Drawing.Size(248, 40)
        Me.gbxComisiones.TabIndex = 15
        Me.gbxComisiones.TabStop = False
        '
        'lblTotalComisiones
        '
        Me.lblTotalComisiones.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotalComisiones.AutoSize = True
        Me.lblTotalComisiones.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalComisiones.Location = New System.Drawing.Point(4, 15)
        Me.lblTotalComisiones.Name = "lblTotalComisiones"
        Me.lblTotalComisiones.Size = New System.Drawing.Size(134, 15)
        Me.lblTotalComisiones.TabIndex = 11
        Me.lblTotalComisiones.Text = "Total Comisiones: 0"
        '
        'dgvRecibos
        '
        Me.dgvRecibos.AllowUserToAddRows = False
        Me.dgvRecibos.AllowUserToDeleteRows = False
        Me.dgvRecibos.AllowUserToOrderColumns = True
        Me.dgvRecibos.AllowUserToResizeRows = False
        Me.dgvRecibos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvRecibos.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvRecibos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvRecibos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRecibos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colNroFactura, Me.colFechaFactura, Me.colCliente, Me.colDetalle, Me.colObservacion, Me.colImprote, Me.colTieneCuotasImpagas, Me.colInfoComision, Me.colComision, Me.colDetallePagos, Me.recibo_id})
        Me.dgvRecibos.ContextMenuStrip = Me.cmsDgvRecibos
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvRecibos.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvRecibos.Location = New System.Drawing.Point(8, 90)
        Me.dgvRecibos.Name = "dgvRecibos"
        Me.dgvRecibos.ReadOnly = True
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvRecibos.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvRecibos.RowHeadersVisible = False
        Me.dgvRecibos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvRecibos.Size = New System.Drawing.Size(565, 243)
        Me.dgvRecibos.TabIndex = 14
        '
        'btnModificarPagos
        '
        Me.btnModificarPagos.Image = My.Resources.Resources.modif
        Me.btnModificarPagos.Name = "btnModificarPagos"
        Me.btnModificarPagos.Size = New System.Drawing.Size(213, 22)
        Me.btnModificarPagos.Text = "Modificar Pagos"
        Me.btnModificarPagos.Visible = False
        '
        'colNroFactura
        '
        Me.colNroFactura.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colNroFactura.DataPropertyName = "vNroRecibo"
        Me.colNroFactura.HeaderText = "Nro. Recibo"
        Me.colNroFactura.Name = "colNroFactura"
        Me.colNroFactura.ReadOnly = True
        Me.colNroFactura.Width = 89
        '
        'colFechaFactura
        '
        Me.colFechaFactura.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colFechaFactura.DataPropertyName = "vFecha"
        Me.colFechaFactura.HeaderText = "Fecha"
        Me.colFechaFactura.Name = "colFechaFactura"
        Me.colFechaFactura.ReadOnly = True
        Me.colFechaFactura.Width = 62
        '
        'colCliente
        '
        Me.colCliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colCliente.DataPropertyName = "ApeyNom"
        Me.colCliente.HeaderText = "Cliente"
        Me.colCliente.Name = "colCliente"
        Me.colCliente.ReadOnly = True
        Me.colCliente.Width = 64
        '
        'colDetalle
        '
        Me.colDetalle.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colDetalle.DataPropertyName = "vDetalle"
        Me.colDetalle.HeaderText = "Detalle"
        Me.colDetalle.Name = "colDetalle"
        Me.colDetalle.ReadOnly = True
        Me.colDetalle.Width = 65
        '
        'colObservacion
        '
        Me.colObservacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colObservacion.DataPropertyName = "vObservacion"
        Me.colObservacion.HeaderText = "Observación"
        Me.colObservacion.Name = "colObservacion"
        Me.colObservacion.ReadOnly = True
        Me.colObservacion.Width = 92
        '
        'colImprote
        '
        Me.colImprote.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colImprote.DataPropertyName = "vTotal"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "C2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.colImprote.DefaultCellStyle = DataGridViewCellStyle3
        Me.colImprote.HeaderText = "Total"
        Me.colImprote.Name = "colImprote"
        Me.colImprote.ReadOnly = True
        Me.colImprote.Width = 56
        '
        'colTieneCuotasImpagas
        '
        Me.colTieneCuotasImpagas.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colTieneCuotasImpagas.DataPropertyName = "vTieneCuotasImpagas"
        Me.colTieneCuotasImpagas.HeaderText = "Tiene Cuotas Impagas"
        Me.colTieneCuotasImpagas.Name = "colTieneCuotasImpagas"
        Me.colTieneCuotasImpagas.ReadOnly = True
        Me.colTieneCuotasImpagas.Width = 138
        '
        'colInfoComision
        '
        Me.colInfoComision.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colInfoComision.DataPropertyName = "vStrComision"
        Me.colInfoComision.HeaderText = "Comisión"
        Me.colInfoComision.Name = "colInfoComision"
        Me.colInfoComision.ReadOnly = True
        Me.colInfoComision.Width = 74
        '
        'colComision
        '
        Me.colComision.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colComision.DataPropertyName = "vTotalComision"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "C2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.colComision.DefaultCellStyle = DataGridViewCellStyle4
        Me.colComision.HeaderText = "Total Comisión"
        Me.colComision.Name = "colComision"
        Me.colComision.ReadOnly = True
        Me.colComision.Width = 101
        '
        'colDetallePagos
        '
        Me.colDetallePagos.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colDetallePagos.DataPropertyName = "vDetallePagos"
        Me.colDetallePagos.HeaderText = "Detalle Pagos"
        Me.colDetallePagos.Name = "colDetallePagos"
        Me.colDetallePagos.ReadOnly = True
        Me.colDetallePagos.Visible = False
        Me.colDetallePagos.Width = 98
        '
        'recibo_id
        '
        Me.recibo_id.DataPropertyName = "recibo_id"
        Me.recibo_id.HeaderText = "recibo_id"
        Me.recibo_id.Name = "recibo_id"
        Me.recibo_id.ReadOnly = True
        Me.recibo_id.Visible = False
        Me.recibo_id.Width = 75
        '
        'btnVerComprobanteAdjunto
        '
        Me.btnVerComprobanteAdjunto.Image = CType(resources.GetObject("btnVerComprobanteAdjunto.Image"), System.Drawing.Image)
        Me.btnVerComprobanteAdjunto.Name = "btnVerComprobanteAdjunto"
        Me.btnVerComprobanteAdjunto.Size = New System.Drawing.Size(213, 22)
        Me.btnVerComprobanteAdjunto.Text = "Ver Comprobante Adjunto"
        Me.btnVerComprobanteAdjunto.Visible = False
        '
        'FrmRendicionCobranzasContratos
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(596, 512)
        Me.Controls.Add(Me.tabPrincipal)
        Me.KeyPreview = True
        Me.Name = "FrmRendicionCobranzasContratos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Rendición de Cobranzas de Contratos"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.cmsDgvRecibos.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxDatosRecibo.ResumeLayout(False)
        Me.gbxDatosRecibo.PerformLayout()
        Me.gbxTotales.ResumeLayout(False)
        Me.gbxTotales.PerformLayout()
        Me.tabPrincipal.ResumeLayout(False)
        Me.tbpRendicion.ResumeLayout(False)
        Me.tbpRendicion.PerformLayout()
        Me.gbxComisiones.ResumeLayout(False)
        Me.gbxComisiones.PerformLayout()
        CType(Me.dgvRecibos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnBuscarRecibo As System.Windows.Forms.Button
    Friend WithEvents dtpFechaRecibo As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnConfirmar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents lblTotalReg As System.Windows.Forms.Label
    Friend WithEvents btnExcel As System.Windows.Forms.Button
    Friend WithEvents cmsDgvRecibos As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents gbxDatosRecibo As System.Windows.Forms.GroupBox
    Friend WithEvents btnQuitarRecibo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents gbxTotales As System.Windows.Forms.GroupBox
    Friend WithEvents tabPrincipal As System.Windows.Forms.TabControl
    Friend WithEvents tbpRendicion As System.Windows.Forms.TabPage
    Friend WithEvents lblCobrador As System.Windows.Forms.Label
    Friend WithEvents cbxCobrador As System.Windows.Forms.ComboBox
    Friend WithEvents lblNroRecibo As System.Windows.Forms.Label
    Friend WithEvents txtNroRecibo As System.Windows.Forms.TextBox
    Friend WithEvents btnAgregarTodos As System.Windows.Forms.Button
    Friend WithEvents dgvRecibos As System.Windows.Forms.DataGridView
    Friend WithEvents gbxComisiones As System.Windows.Forms.GroupBox
    Friend WithEvents lblTotalComisiones As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cbxAutFechaRec As System.Windows.Forms.CheckBox
    Friend WithEvents btnVerDetalleDeuda As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnImprimirRecibosPendientes As System.Windows.Forms.Button
    Friend WithEvents GridFinder1 As modFunciones.GridFinder
    Friend WithEvents lblDeOtroCobrador As System.Windows.Forms.Label
    Friend WithEvents txtDeOtroCobrador As System.Windows.Forms.TextBox
    Friend WithEvents btnModificarPagos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents colNroFactura As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFechaFactura As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDetalle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colObservacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colImprote As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTieneCuotasImpagas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colInfoComision As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colComision As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDetallePagos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents recibo_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnVerComprobanteAdjunto As System.Windows.Forms.ToolStripMenuItem
End Class
