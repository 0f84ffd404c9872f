<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmOrdenPagoLiquidacion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmOrdenPagoLiquidacion))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.cmsDisponibles = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnAgregarAnticipo = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMTSeleccionadosSinUso = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.QuitarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AgregarRecargoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AgregarImpuestoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AgregarAnticipoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificarImporteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.spcTodo = New System.Windows.Forms.SplitContainer()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnBuscar = New System.Windows.Forms.Button()
        Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dgvComprobantes = New System.Windows.Forms.DataGridView()
        Me.colSeleccionado = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.fechaDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.comprobanteDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cuotaCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.importeDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.vencimientoCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.vencimientoComprobanteCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpFecha = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNroOrden = New System.Windows.Forms.TextBox()
        Me.tlpTotales = New System.Windows.Forms.TableLayoutPanel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblDiferencia = New System.Windows.Forms.Label()
        Me.lblTotalPagos = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTotalComprobantes = New System.Windows.Forms.Label()
        Me.gbxPagos = New System.Windows.Forms.GroupBox()
        Me.dgvFormaPago = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImportePesoDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fechaPagoDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsPagos = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnAgregarPago = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnQuitarPago = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.gbxRetenciones = New System.Windows.Forms.GroupBox()
        Me.btnRetenciones = New System.Windows.Forms.Button()
        Me.dgvRetenciones = New System.Windows.Forms.DataGridView()
        Me.colRetNro = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRetFecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRetRetencion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRetPorcentaje = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRetImporte = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsRetenciones = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnAgregarRetencion = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnModificarRetencion = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnQuitarRetencion = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsDisponibles.SuspendLayout()
        Me.CMTSeleccionadosSinUso.SuspendLayout()
        CType(Me.spcTodo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcTodo.Panel1.SuspendLayout()
        Me.spcTodo.Panel2.SuspendLayout()
        Me.spcTodo.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvComprobantes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.tlpTotales.SuspendLayout()
        Me.gbxPagos.SuspendLayout()
        CType(Me.dgvFormaPago, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsPagos.SuspendLayout()
        Me.gbxRetenciones.SuspendLayout()
        CType(Me.dgvRetenciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsRetenciones.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmsDisponibles
        '
        Me.cmsDisponibles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAgregarAnticipo})
        Me.cmsDisponibles.Name = "CMSDisponibles"
        Me.cmsDisponibles.Size = New System.Drawing.Size(165, 26)
        Me.cmsDisponibles.Text = "Agregar"
        '
        'btnAgregarAnticipo
        '
        Me.btnAgregarAnticipo.Image = CType(resources.GetObject("btnAgregarAnticipo.Image"), System.Drawing.Image)
        Me.btnAgregarAnticipo.Name = "btnAgregarAnticipo"
        Me.btnAgregarAnticipo.Size = New System.Drawing.Size(164, 22)
        Me.btnAgregarAnticipo.Text = "Agregar Anticipo"
        '
        'CMTSeleccionadosSinUso
        '
        Me.CMTSeleccionadosSinUso.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.QuitarToolStripMenuItem, Me.AgregarRecargoToolStripMenuItem, Me.AgregarImpuestoToolStripMenuItem, Me.AgregarAnticipoToolStripMenuItem, Me.ModificarImporteToolStripMenuItem})
        Me.CMTSeleccionadosSinUso.Name = "CMTSeleccionados"
        Me.CMTSeleccionadosSinUso.Size = New System.Drawing.Size(171, 114)
        '
        'QuitarToolStripMenuItem
        '
        Me.QuitarToolStripMenuItem.Image = CType(resources.GetObject("QuitarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.QuitarToolStripMenuItem.Name = "QuitarToolStripMenuItem"
        Me.QuitarToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.QuitarToolStripMenuItem.Text = "Quitar"
        '
        'AgregarRecargoToolStripMenuItem
        '
        Me.AgregarRecargoToolStripMenuItem.Name = "AgregarRecargoToolStripMenuItem"
        Me.AgregarRecargoToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.AgregarRecargoToolStripMenuItem.Text = "Agregar Recargo"
        '
        'AgregarImpuestoToolStripMenuItem
        '
        Me.AgregarImpuestoToolStripMenuItem.Name = "AgregarImpuestoToolStripMenuItem"
        Me.AgregarImpuestoToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.AgregarImpuestoToolStripMenuItem.Text = "Agregar Impuesto"
        '
        'AgregarAnticipoToolStripMenuItem
        '
        Me.AgregarAnticipoToolStripMenuItem.Name = "AgregarAnticipoToolStripMenuItem"
        Me.AgregarAnticipoToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.AgregarAnticipoToolStripMenuItem.Text = "Agregar Anticipo"
        '
        'ModificarImporteToolStripMenuItem
        '
        Me.ModificarImporteToolStripMenuItem.Name = "ModificarImporteToolStripMenuItem"
        Me.ModificarImporteToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ModificarImporteToolStripMenuItem.Text = "Modificar Importe"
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
        Me.spcTodo.Panel1.Controls.Add(Me.GroupBox1)
        Me.spcTodo.Panel1.Controls.Add(Me.GroupBox2)
        Me.spcTodo.Panel1.Controls.Add(Me.GroupBox3)
        '
        'spcTodo.Panel2
        '
        Me.spcTodo.Panel2.Controls.Add(Me.tlpTotales)
        Me.spcTodo.Panel2.Controls.Add(Me.gbxPagos)
        Me.spcTodo.Panel2.Controls.Add(Me.btnCancelar)
        Me.spcTodo.Panel2.Controls.Add(Me.btnAceptar)
        Me.spcTodo.Panel2.Controls.Add(Me.gbxRetenciones)
        Me.spcTodo.Size = New System.Drawing.Size(584, 611)
        Me.spcTodo.SplitterDistance = 286
        Me.spcTodo.SplitterWidth = 8
        Me.spcTodo.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.btnBuscar)
        Me.GroupBox1.Controls.Add(Me.dtpHasta)
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox1.Location = New System.Drawing.Point(7, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(355, 72)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Filtros"
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(6, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 33)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Comprobantes a Pagar al"
        '
        'btnBuscar
        '
        Me.btnBuscar.ForeColor = System.Drawing.Color.Black
        Me.btnBuscar.Image = CType(resources.GetObject("btnBuscar.Image"), System.Drawing.Image)
        Me.btnBuscar.Location = New System.Drawing.Point(265, 15)
        Me.btnBuscar.Name = "btnBuscar"
        Me.btnBuscar.Size = New System.Drawing.Size(75, 23)
        Me.btnBuscar.TabIndex = 7
        Me.btnBuscar.Text = "Buscar"
        Me.btnBuscar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnBuscar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnBuscar.UseVisualStyleBackColor = True
        '
        'dtpHasta
        '
        Me.dtpHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpHasta.Location = New System.Drawing.Point(127, 17)
        Me.dtpHasta.Name = "dtpHasta"
        Me.dtpHasta.Size = New System.Drawing.Size(105, 21)
        Me.dtpHasta.TabIndex = 6
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.dgvComprobantes)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox2.Location = New System.Drawing.Point(7, 90)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(574, 187)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Comprobantes"
        '
        'dgvComprobantes
        '
        Me.dgvComprobantes.AllowUserToAddRows = False
        Me.dgvComprobantes.AllowUserToDeleteRows = False
        Me.dgvComprobantes.AllowUserToOrderColumns = True
        Me.dgvComprobantes.AllowUserToResizeRows = False
        Me.dgvComprobantes.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgvComprobantes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvComprobantes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSeleccionado, Me.fechaDataGridView, Me.comprobanteDataGridView, Me.cuotaCol, Me.importeDataGridView, Me.vencimientoCol, Me.vencimientoComprobanteCol})
        Me.dgvComprobantes.ContextMenuStrip = Me.cmsDisponibles
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvComprobantes.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvComprobantes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvComprobantes.Location = New System.Drawing.Point(3, 17)
        Me.dgvComprobantes.Name = "dgvComprobantes"
        Me.dgvComprobantes.ReadOnly = True
        Me.dgvComprobantes.RowHeadersVisible = False
        Me.dgvComprobantes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvComprobantes.Size = New System.Drawing.Size(568, 167)
        Me.dgvComprobantes.TabIndex = 0
        '
        'colSeleccionado
        '
        Me.colSeleccionado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colSeleccionado.DataPropertyName = "v_Seleccionado"
        Me.colSeleccionado.HeaderText = ""
        Me.colSeleccionado.Name = "colSeleccionado"
        Me.colSeleccionado.ReadOnly = True
        Me.colSeleccionado.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colSeleccionado.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colSeleccionado.Width = 19
        '
        'fechaDataGridView
        '
        Me.fechaDataGridView.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.fechaDataGridView.DataPropertyName = "vFechaComprobante"
        Me.fechaDataGridView.HeaderText = "Fecha"
        Me.fechaDataGridView.Name = "fechaDataGridView"
        Me.fechaDataGridView.ReadOnly = True
        Me.fechaDataGridView.Width = 65
        '
        'comprobanteDataGridView
        '
        Me.comprobanteDataGridView.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.comprobanteDataGridView.DataPropertyName = "comprobante"
        Me.comprobanteDataGridView.HeaderText = "Comprobante"
        Me.comprobanteDataGridView.Name = "comprobanteDataGridView"
        Me.comprobanteDataGridView.ReadOnly = True
        Me.comprobanteDataGridView.Width = 110
        '
        'cuotaCol
        '
        Me.cuotaCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.cuotaCol.DataPropertyName = "cuota"
        Me.cuotaCol.HeaderText = "Cuota"
        Me.cuotaCol.Name = "cuotaCol"
        Me.cuotaCol.ReadOnly = True
        Me.cuotaCol.Width = 66
        '
        'importeDataGridView
        '
        Me.importeDataGridView.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.importeDataGridView.DataPropertyName = "v_ImporteAcreedor"
        DataGridViewCellStyle9.Format = "C2"
        DataGridViewCellStyle9.NullValue = Nothing
        Me.importeDataGridView.DefaultCellStyle = DataGridViewCellStyle9
        Me.importeDataGridView.HeaderText = "Importe"
        Me.importeDataGridView.Name = "importeDataGridView"
        Me.importeDataGridView.ReadOnly = True
        Me.importeDataGridView.Width = 78
        '
        'vencimientoCol
        '
        Me.vencimientoCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.vencimientoCol.DataPropertyName = "vencimiento"
        Me.vencimientoCol.HeaderText = "Fecha a Pagar"
        Me.vencimientoCol.Name = "vencimientoCol"
        Me.vencimientoCol.ReadOnly = True
        Me.vencimientoCol.Width = 113
        '
        'vencimientoComprobanteCol
        '
        Me.vencimientoComprobanteCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.vencimientoComprobanteCol.DataPropertyName = "vVencimientoComprobante"
        DataGridViewCellStyle10.NullValue = "1900-01-01"
        Me.vencimientoComprobanteCol.DefaultCellStyle = DataGridViewCellStyle10
        Me.vencimientoComprobanteCol.HeaderText = "Vencimiento"
        Me.vencimientoComprobanteCol.Name = "vencimientoComprobanteCol"
        Me.vencimientoComprobanteCol.ReadOnly = True
        Me.vencimientoComprobanteCol.Width = 101
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.dtpFecha)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.txtNroOrden)
        Me.GroupBox3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox3.Location = New System.Drawing.Point(368, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(213, 72)
        Me.GroupBox3.TabIndex = 16
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Orden Pago"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(13, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Fecha:"
        '
        'dtpFecha
        '
        Me.dtpFecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecha.Location = New System.Drawing.Point(96, 18)
        Me.dtpFecha.Name = "dtpFecha"
        Me.dtpFecha.Size = New System.Drawing.Size(108, 21)
        Me.dtpFecha.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(13, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Nro Orden:"
        '
        'txtNroOrden
        '
        Me.txtNroOrden.Location = New System.Drawing.Point(96, 45)
        Me.txtNroOrden.Name = "txtNroOrden"
        Me.txtNroOrden.Size = New System.Drawing.Size(108, 21)
        Me.txtNroOrden.TabIndex = 0
        '
        'tlpTotales
        '
        Me.tlpTotales.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpTotales.ColumnCount = 2
        Me.tlpTotales.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpTotales.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpTotales.Controls.Add(Me.Label9, 0, 2)
        Me.tlpTotales.Controls.Add(Me.lblDiferencia, 0, 2)
        Me.tlpTotales.Controls.Add(Me.lblTotalPagos, 1, 1)
        Me.tlpTotales.Controls.Add(Me.Label6, 0, 1)
        Me.tlpTotales.Controls.Add(Me.Label4, 0, 0)
        Me.tlpTotales.Controls.Add(Me.lblTotalComprobantes, 1, 0)
        Me.tlpTotales.Location = New System.Drawing.Point(190, 156)
        Me.tlpTotales.Name = "tlpTotales"
        Me.tlpTotales.RowCount = 3
        Me.tlpTotales.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.tlpTotales.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.tlpTotales.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 34.0!))
        Me.tlpTotales.Size = New System.Drawing.Size(197, 124)
        Me.tlpTotales.TabIndex = 168
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Location = New System.Drawing.Point(3, 80)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(92, 44)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Diferencia:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDiferencia
        '
        Me.lblDiferencia.AutoSize = True
        Me.lblDiferencia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDiferencia.Location = New System.Drawing.Point(101, 80)
        Me.lblDiferencia.Name = "lblDiferencia"
        Me.lblDiferencia.Size = New System.Drawing.Size(93, 44)
        Me.lblDiferencia.TabIndex = 4
        Me.lblDiferencia.Text = "$0"
        Me.lblDiferencia.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTotalPagos
        '
        Me.lblTotalPagos.AutoSize = True
        Me.lblTotalPagos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotalPagos.Location = New System.Drawing.Point(101, 40)
        Me.lblTotalPagos.Name = "lblTotalPagos"
        Me.lblTotalPagos.Size = New System.Drawing.Size(93, 40)
        Me.lblTotalPagos.TabIndex = 3
        Me.lblTotalPagos.Text = "$0"
        Me.lblTotalPagos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Location = New System.Drawing.Point(3, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(92, 40)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Total Pagos"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(92, 40)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Total Orden:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTotalComprobantes
        '
        Me.lblTotalComprobantes.AutoSize = True
        Me.lblTotalComprobantes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotalComprobantes.Location = New System.Drawing.Point(101, 0)
        Me.lblTotalComprobantes.Name = "lblTotalComprobantes"
        Me.lblTotalComprobantes.Size = New System.Drawing.Size(93, 40)
        Me.lblTotalComprobantes.TabIndex = 1
        Me.lblTotalComprobantes.Text = "$0"
        Me.lblTotalComprobantes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbxPagos
        '
        Me.gbxPagos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxPagos.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.gbxPagos.Controls.Add(Me.dgvFormaPago)
        Me.gbxPagos.ForeColor = System.Drawing.Color.White
        Me.gbxPagos.Location = New System.Drawing.Point(7, 3)
        Me.gbxPagos.Name = "gbxPagos"
        Me.gbxPagos.Size = New System.Drawing.Size(571, 144)
        Me.gbxPagos.TabIndex = 167
        Me.gbxPagos.TabStop = False
        Me.gbxPagos.Text = "Indicar Pagos"
        '
        'dgvFormaPago
        '
        Me.dgvFormaPago.AllowUserToAddRows = False
        Me.dgvFormaPago.AllowUserToDeleteRows = False
        Me.dgvFormaPago.AllowUserToOrderColumns = True
        Me.dgvFormaPago.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgvFormaPago.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvFormaPago.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.ImportePesoDataGridView, Me.fechaPagoDataGridView, Me.DataGridViewTextBoxColumn3})
        Me.dgvFormaPago.ContextMenuStrip = Me.cmsPagos
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvFormaPago.DefaultCellStyle = DataGridViewCellStyle11
        Me.dgvFormaPago.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvFormaPago.Location = New System.Drawing.Point(3, 17)
        Me.dgvFormaPago.Name = "dgvFormaPago"
        Me.dgvFormaPago.ReadOnly = True
        Me.dgvFormaPago.RowHeadersVisible = False
        Me.dgvFormaPago.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFormaPago.Size = New System.Drawing.Size(565, 124)
        Me.dgvFormaPago.TabIndex = 3
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "nombre_forma_pago"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Forma Pago"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'ImportePesoDataGridView
        '
        Me.ImportePesoDataGridView.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ImportePesoDataGridView.DataPropertyName = "ImportePeso"
        DataGridViewCellStyle5.Format = "C2"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.ImportePesoDataGridView.DefaultCellStyle = DataGridViewCellStyle5
        Me.ImportePesoDataGridView.HeaderText = "Importe"
        Me.ImportePesoDataGridView.Name = "ImportePesoDataGridView"
        Me.ImportePesoDataGridView.ReadOnly = True
        Me.ImportePesoDataGridView.Width = 78
        '
        'fechaPagoDataGridView
        '
        Me.fechaPagoDataGridView.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.fechaPagoDataGridView.DataPropertyName = "vencimiento_cheque"
        Me.fechaPagoDataGridView.HeaderText = "Vto."
        Me.fechaPagoDataGridView.Name = "fechaPagoDataGridView"
        Me.fechaPagoDataGridView.ReadOnly = True
        Me.fechaPagoDataGridView.Width = 55
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "MonedaImporte"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Importe"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Visible = False
        '
        'cmsPagos
        '
        Me.cmsPagos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAgregarPago, Me.ToolStripSeparator1, Me.btnQuitarPago})
        Me.cmsPagos.Name = "cmsPagos"
        Me.cmsPagos.Size = New System.Drawing.Size(147, 54)
        '
        'btnAgregarPago
        '
        Me.btnAgregarPago.Image = CType(resources.GetObject("btnAgregarPago.Image"), System.Drawing.Image)
        Me.btnAgregarPago.Name = "btnAgregarPago"
        Me.btnAgregarPago.Size = New System.Drawing.Size(146, 22)
        Me.btnAgregarPago.Text = "Agregar Pago"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(143, 6)
        '
        'btnQuitarPago
        '
        Me.btnQuitarPago.Image = CType(resources.GetObject("btnQuitarPago.Image"), System.Drawing.Image)
        Me.btnQuitarPago.Name = "btnQuitarPago"
        Me.btnQuitarPago.Size = New System.Drawing.Size(146, 22)
        Me.btnQuitarPago.Text = "Quitar"
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancelar.Location = New System.Drawing.Point(497, 257)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(75, 23)
        Me.btnCancelar.TabIndex = 15
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'btnAceptar
        '
        Me.btnAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAceptar.Location = New System.Drawing.Point(416, 258)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(75, 23)
        Me.btnAceptar.TabIndex = 14
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAceptar.UseVisualStyleBackColor = True
        '
        'gbxRetenciones
        '
        Me.gbxRetenciones.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxRetenciones.Controls.Add(Me.btnRetenciones)
        Me.gbxRetenciones.Controls.Add(Me.dgvRetenciones)
        Me.gbxRetenciones.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxRetenciones.Location = New System.Drawing.Point(7, 156)
        Me.gbxRetenciones.Name = "gbxRetenciones"
        Me.gbxRetenciones.Size = New System.Drawing.Size(68, 62)
        Me.gbxRetenciones.TabIndex = 166
        Me.gbxRetenciones.TabStop = False
        Me.gbxRetenciones.Text = "Retenciones"
        Me.gbxRetenciones.Visible = False
        '
        'btnRetenciones
        '
        Me.btnRetenciones.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRetenciones.Image = CType(resources.GetObject("btnRetenciones.Image"), System.Drawing.Image)
        Me.btnRetenciones.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRetenciones.Location = New System.Drawing.Point(94, -3)
        Me.btnRetenciones.Name = "btnRetenciones"
        Me.btnRetenciones.Size = New System.Drawing.Size(24, 21)
        Me.btnRetenciones.TabIndex = 166
        Me.btnRetenciones.UseVisualStyleBackColor = True
        '
        'dgvRetenciones
        '
        Me.dgvRetenciones.AllowUserToAddRows = False
        Me.dgvRetenciones.AllowUserToDeleteRows = False
        Me.dgvRetenciones.AllowUserToResizeColumns = False
        Me.dgvRetenciones.AllowUserToResizeRows = False
        Me.dgvRetenciones.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvRetenciones.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgvRetenciones.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvRetenciones.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRetenciones.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colRetNro, Me.colRetFecha, Me.colRetRetencion, Me.colRetPorcentaje, Me.colRetImporte})
        Me.dgvRetenciones.ContextMenuStrip = Me.cmsRetenciones
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvRetenciones.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgvRetenciones.Location = New System.Drawing.Point(3, 24)
        Me.dgvRetenciones.MultiSelect = False
        Me.dgvRetenciones.Name = "dgvRetenciones"
        Me.dgvRetenciones.ReadOnly = True
        Me.dgvRetenciones.RowHeadersVisible = False
        Me.dgvRetenciones.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvRetenciones.Size = New System.Drawing.Size(109, 30)
        Me.dgvRetenciones.TabIndex = 167
        '
        'colRetNro
        '
        Me.colRetNro.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colRetNro.DataPropertyName = "nro_retencion"
        Me.colRetNro.HeaderText = "Nro"
        Me.colRetNro.Name = "colRetNro"
        Me.colRetNro.ReadOnly = True
        Me.colRetNro.Width = 52
        '
        'colRetFecha
        '
        Me.colRetFecha.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colRetFecha.DataPropertyName = "fecha"
        Me.colRetFecha.HeaderText = "Fecha"
        Me.colRetFecha.Name = "colRetFecha"
        Me.colRetFecha.ReadOnly = True
        Me.colRetFecha.Width = 65
        '
        'colRetRetencion
        '
        Me.colRetRetencion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colRetRetencion.DataPropertyName = "v_RetencionNombre"
        Me.colRetRetencion.HeaderText = "Retención"
        Me.colRetRetencion.Name = "colRetRetencion"
        Me.colRetRetencion.ReadOnly = True
        Me.colRetRetencion.Width = 88
        '
        'colRetPorcentaje
        '
        Me.colRetPorcentaje.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colRetPorcentaje.DataPropertyName = "v_RetencionPorcentaje"
        Me.colRetPorcentaje.HeaderText = "%"
        Me.colRetPorcentaje.Name = "colRetPorcentaje"
        Me.colRetPorcentaje.ReadOnly = True
        Me.colRetPorcentaje.Width = 44
        '
        'colRetImporte
        '
        Me.colRetImporte.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colRetImporte.DataPropertyName = "importe_retenido"
        DataGridViewCellStyle7.Format = "C2"
        DataGridViewCellStyle7.NullValue = Nothing
        Me.colRetImporte.DefaultCellStyle = DataGridViewCellStyle7
        Me.colRetImporte.HeaderText = "Importe"
        Me.colRetImporte.Name = "colRetImporte"
        Me.colRetImporte.ReadOnly = True
        Me.colRetImporte.Width = 78
        '
        'cmsRetenciones
        '
        Me.cmsRetenciones.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAgregarRetencion, Me.btnModificarRetencion, Me.btnQuitarRetencion})
        Me.cmsRetenciones.Name = "cmsRetenciones"
        Me.cmsRetenciones.Size = New System.Drawing.Size(126, 70)
        '
        'btnAgregarRetencion
        '
        Me.btnAgregarRetencion.Image = CType(resources.GetObject("btnAgregarRetencion.Image"), System.Drawing.Image)
        Me.btnAgregarRetencion.Name = "btnAgregarRetencion"
        Me.btnAgregarRetencion.Size = New System.Drawing.Size(125, 22)
        Me.btnAgregarRetencion.Text = "Agregar"
        '
        'btnModificarRetencion
        '
        Me.btnModificarRetencion.Image = CType(resources.GetObject("btnModificarRetencion.Image"), System.Drawing.Image)
        Me.btnModificarRetencion.Name = "btnModificarRetencion"
        Me.btnModificarRetencion.Size = New System.Drawing.Size(125, 22)
        Me.btnModificarRetencion.Text = "Modificar"
        '
        'btnQuitarRetencion
        '
        Me.btnQuitarRetencion.Image = CType(resources.GetObject("btnQuitarRetencion.Image"), System.Drawing.Image)
        Me.btnQuitarRetencion.Name = "btnQuitarRetencion"
        Me.btnQuitarRetencion.Size = New System.Drawing.Size(125, 22)
        Me.btnQuitarRetencion.Text = "Quitar"
        '
        'FrmOrdenPagoLiquidacion
        '
        Me.AcceptButton = Me.btnAceptar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.CancelButton = Me.btnCancelar
        Me.ClientSize = New System.Drawing.Size(584, 611)
        Me.Controls.Add(Me.spcTodo)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(600, 650)
        Me.Name = "FrmOrdenPagoLiquidacion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gestionar Orden de Pago"
        Me.cmsDisponibles.ResumeLayout(False)
        Me.CMTSeleccionadosSinUso.ResumeLayout(False)
        Me.spcTodo.Panel1.ResumeLayout(False)
        Me.spcTodo.Panel2.ResumeLayout(False)
        CType(Me.spcTodo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcTodo.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.dgvComprobantes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.tlpTotales.ResumeLayout(False)
        Me.tlpTotales.PerformLayout()
        Me.gbxPagos.ResumeLayout(False)
        CType(Me.dgvFormaPago, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsPagos.ResumeLayout(False)
        Me.gbxRetenciones.ResumeLayout(False)
        CType(Me.dgvRetenciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsRetenciones.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmsDisponibles As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents QuitarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMTSeleccionadosSinUso As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents spcTodo As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnBuscar As System.Windows.Forms.Button
    Friend WithEvents dtpHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvComprobantes As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpFecha As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNroOrden As System.Windows.Forms.TextBox
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents gbxRetenciones As System.Windows.Forms.GroupBox
    Friend WithEvents btnRetenciones As System.Windows.Forms.Button
    Friend WithEvents cmsRetenciones As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnAgregarRetencion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnModificarRetencion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnQuitarRetencion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dgvRetenciones As System.Windows.Forms.DataGridView
    Friend WithEvents AgregarRecargoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AgregarImpuestoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AgregarAnticipoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModificarImporteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents colRetNro As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRetFecha As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRetRetencion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRetPorcentaje As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRetImporte As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gbxPagos As System.Windows.Forms.GroupBox
    Friend WithEvents dgvFormaPago As System.Windows.Forms.DataGridView
    Friend WithEvents cmsPagos As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnAgregarPago As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnQuitarPago As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents colSeleccionado As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents fechaDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents comprobanteDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cuotaCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents importeDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents vencimientoCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents vencimientoComprobanteCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tlpTotales As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblTotalPagos As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTotalComprobantes As System.Windows.Forms.Label
    Friend WithEvents btnAgregarAnticipo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImportePesoDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fechaPagoDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblDiferencia As System.Windows.Forms.Label
End Class
