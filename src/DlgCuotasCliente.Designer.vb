<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DlgCuotasCliente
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DlgCuotasCliente))
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.dgvCuotas = New System.Windows.Forms.DataGridView()
        Me.lblSeleccionados = New System.Windows.Forms.Label()
        Me.spl = New System.Windows.Forms.SplitContainer()
        Me.dgvComprobante = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cuotas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.splCuotasProd = New System.Windows.Forms.SplitContainer()
        Me.dgvFacturaLinea = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNroFactura = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.SucursalesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.tstExportar = New System.Windows.Forms.ToolStrip()
        Me.btnExportar = New System.Windows.Forms.ToolStripDropDownButton()
        Me.btnExportarGrilla = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnExportaListaPrecio = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblIntereses = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTotalImporte = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.lblIntImporte = New System.Windows.Forms.Label()
        Me.lblSelImporte = New System.Windows.Forms.Label()
        Me.colVencida = New System.Windows.Forms.DataGridViewImageColumn()
        Me.ColVencimiento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cuota_cuotas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColComprobante = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSimboloMoneda = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.saldo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colImporteOriginal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colVencOriginal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFechaOrig = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCuenta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colProcesoCat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Sucursal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colObservaciones = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GridFinder1 = New modTesoreria.GridFinder()
        CType(Me.dgvCuotas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spl.Panel1.SuspendLayout()
        Me.spl.Panel2.SuspendLayout()
        Me.spl.SuspendLayout()
        CType(Me.dgvComprobante, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.splCuotasProd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splCuotasProd.Panel1.SuspendLayout()
        Me.splCuotasProd.Panel2.SuspendLayout()
        Me.splCuotasProd.SuspendLayout()
        CType(Me.dgvFacturaLinea, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tstExportar.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnAceptar
        '
        Me.btnAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAceptar.Location = New System.Drawing.Point(3, 3)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(79, 23)
        Me.btnAceptar.TabIndex = 9
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancelar.Location = New System.Drawing.Point(88, 3)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(79, 23)
        Me.btnCancelar.TabIndex = 10
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'dgvCuotas
        '
        Me.dgvCuotas.AllowUserToAddRows = False
        Me.dgvCuotas.AllowUserToDeleteRows = False
        Me.dgvCuotas.AllowUserToOrderColumns = True
        Me.dgvCuotas.AllowUserToResizeRows = False
        Me.dgvCuotas.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgvCuotas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvCuotas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colVencida, Me.ColVencimiento, Me.cuota_cuotas, Me.ColComprobante, Me.colSimboloMoneda, Me.saldo, Me.colImporteOriginal, Me.colVencOriginal, Me.colFechaOrig, Me.colCuenta, Me.colProcesoCat, Me.Sucursal, Me.colObservaciones})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvCuotas.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvCuotas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvCuotas.Location = New System.Drawing.Point(0, 0)
        Me.dgvCuotas.Name = "dgvCuotas"
        Me.dgvCuotas.ReadOnly = True
        Me.dgvCuotas.RowHeadersVisible = False
        Me.dgvCuotas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCuotas.Size = New System.Drawing.Size(777, 214)
        Me.dgvCuotas.TabIndex = 0
        '
        'lblSeleccionados
        '
        Me.lblSeleccionados.AutoSize = True
        Me.lblSeleccionados.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSeleccionados.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSeleccionados.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSeleccionados.Location = New System.Drawing.Point(3, 0)
        Me.lblSeleccionados.Name = "lblSeleccionados"
        Me.lblSeleccionados.Size = New System.Drawing.Size(128, 17)
        Me.lblSeleccionados.TabIndex = 11
        Me.lblSeleccionados.Text = "Seleccionados: "
        Me.lblSeleccionados.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'spl
        '
        Me.spl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.spl.Location = New System.Drawing.Point(3, 6)
        Me.spl.Name = "spl"
        Me.spl.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spl.Panel1
        '
        Me.spl.Panel1.Controls.Add(Me.dgvComprobante)
        '
        'spl.Panel2
        '
        Me.spl.Panel2.Controls.Add(Me.splCuotasProd)
        Me.spl.Panel2.Controls.Add(Me.MenuStrip1)
        Me.spl.Size = New System.Drawing.Size(777, 476)
        Me.spl.SplitterDistance = 131
        Me.spl.TabIndex = 13
        '
        'dgvComprobante
        '
        Me.dgvComprobante.AllowUserToAddRows = False
        Me.dgvComprobante.AllowUserToDeleteRows = False
        Me.dgvComprobante.AllowUserToOrderColumns = True
        Me.dgvComprobante.AllowUserToResizeRows = False
        Me.dgvComprobante.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgvComprobante.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvComprobante.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn4, Me.Cuotas, Me.DataGridViewTextBoxColumn5})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvComprobante.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvComprobante.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvComprobante.Location = New System.Drawing.Point(0, 0)
        Me.dgvComprobante.MultiSelect = False
        Me.dgvComprobante.Name = "dgvComprobante"
        Me.dgvComprobante.ReadOnly = True
        Me.dgvComprobante.RowHeadersVisible = False
        Me.dgvComprobante.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvComprobante.Size = New System.Drawing.Size(777, 131)
        Me.dgvComprobante.TabIndex = 1
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "comprobante"
        Me.DataGridViewTextBoxColumn4.HeaderText = "Nro. Comprobante"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 138
        '
        'Cuotas
        '
        Me.Cuotas.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Cuotas.DataPropertyName = "cuotas"
        Me.Cuotas.HeaderText = "Refinanciar"
        Me.Cuotas.Name = "Cuotas"
        Me.Cuotas.ReadOnly = True
        Me.Cuotas.Width = 96
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "Total"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "C2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn5.HeaderText = "Total"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Width = 59
        '
        'splCuotasProd
        '
        Me.splCuotasProd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splCuotasProd.Location = New System.Drawing.Point(0, 24)
        Me.splCuotasProd.Name = "splCuotasProd"
        Me.splCuotasProd.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splCuotasProd.Panel1
        '
        Me.splCuotasProd.Panel1.Controls.Add(Me.dgvCuotas)
        '
        'splCuotasProd.Panel2
        '
        Me.splCuotasProd.Panel2.Controls.Add(Me.dgvFacturaLinea)
        Me.splCuotasProd.Size = New System.Drawing.Size(777, 317)
        Me.splCuotasProd.SplitterDistance = 214
        Me.splCuotasProd.TabIndex = 2
        '
        'dgvFacturaLinea
        '
        Me.dgvFacturaLinea.AllowUserToAddRows = False
        Me.dgvFacturaLinea.AllowUserToDeleteRows = False
        Me.dgvFacturaLinea.AllowUserToOrderColumns = True
        Me.dgvFacturaLinea.AllowUserToResizeRows = False
        Me.dgvFacturaLinea.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgvFacturaLinea.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvFacturaLinea.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.colNroFactura})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvFacturaLinea.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgvFacturaLinea.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvFacturaLinea.Location = New System.Drawing.Point(0, 0)
        Me.dgvFacturaLinea.MultiSelect = False
        Me.dgvFacturaLinea.Name = "dgvFacturaLinea"
        Me.dgvFacturaLinea.ReadOnly = True
        Me.dgvFacturaLinea.RowHeadersVisible = False
        Me.dgvFacturaLinea.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFacturaLinea.Size = New System.Drawing.Size(777, 99)
        Me.dgvFacturaLinea.TabIndex = 2
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "cantidad"
        Me.DataGridViewTextBoxColumn1.HeaderText = "#"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 41
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "descripcion"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Descipción"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 93
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "v_SubTotal"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "C2"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn3.HeaderText = "Sub Total"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 85
        '
        'colNroFactura
        '
        Me.colNroFactura.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colNroFactura.DataPropertyName = "v_FacturaNro"
        Me.colNroFactura.HeaderText = "Factura"
        Me.colNroFactura.Name = "colNroFactura"
        Me.colNroFactura.ReadOnly = True
        Me.colNroFactura.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SucursalesToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(777, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'SucursalesToolStripMenuItem
        '
        Me.SucursalesToolStripMenuItem.Name = "SucursalesToolStripMenuItem"
        Me.SucursalesToolStripMenuItem.Size = New System.Drawing.Size(74, 20)
        Me.SucursalesToolStripMenuItem.Text = "Sucursales"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnAceptar, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancelar, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(610, 520)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(170, 29)
        Me.TableLayoutPanel1.TabIndex = 14
        '
        'tstExportar
        '
        Me.tstExportar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tstExportar.Dock = System.Windows.Forms.DockStyle.None
        Me.tstExportar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tstExportar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnExportar})
        Me.tstExportar.Location = New System.Drawing.Point(9, 503)
        Me.tstExportar.Name = "tstExportar"
        Me.tstExportar.Size = New System.Drawing.Size(82, 25)
        Me.tstExportar.TabIndex = 181
        Me.tstExportar.Text = "Agregar Gasto"
        '
        'btnExportar
        '
        Me.btnExportar.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnExportarGrilla, Me.btnExportaListaPrecio})
        Me.btnExportar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExportar.Image = CType(resources.GetObject("btnExportar.Image"), System.Drawing.Image)
        Me.btnExportar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExportar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExportar.Name = "btnExportar"
        Me.btnExportar.Size = New System.Drawing.Size(79, 22)
        Me.btnExportar.Text = "Exportar"
        Me.btnExportar.ToolTipText = "Exportar"
        '
        'btnExportarGrilla
        '
        Me.btnExportarGrilla.Image = CType(resources.GetObject("btnExportarGrilla.Image"), System.Drawing.Image)
        Me.btnExportarGrilla.Name = "btnExportarGrilla"
        Me.btnExportarGrilla.Size = New System.Drawing.Size(134, 22)
        Me.btnExportarGrilla.Text = "Grilla"
        '
        'btnExportaListaPrecio
        '
        Me.btnExportaListaPrecio.Image = CType(resources.GetObject("btnExportaListaPrecio.Image"), System.Drawing.Image)
        Me.btnExportaListaPrecio.Name = "btnExportaListaPrecio"
        Me.btnExportaListaPrecio.Size = New System.Drawing.Size(134, 22)
        Me.btnExportaListaPrecio.Text = "Lista Precio"
        Me.btnExportaListaPrecio.Visible = False
        '
        'lblIntereses
        '
        Me.lblIntereses.AutoSize = True
        Me.lblIntereses.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblIntereses.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntereses.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblIntereses.Location = New System.Drawing.Point(3, 17)
        Me.lblIntereses.Name = "lblIntereses"
        Me.lblIntereses.Size = New System.Drawing.Size(128, 17)
        Me.lblIntereses.TabIndex = 182
        Me.lblIntereses.Text = "Intereses:"
        Me.lblIntereses.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 49.62963!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.37037!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblTotalImporte, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTotal, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblIntImporte, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblSelImporte, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblSeleccionados, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblIntereses, 0, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(96, 490)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(270, 58)
        Me.TableLayoutPanel2.TabIndex = 183
        '
        'lblTotalImporte
        '
        Me.lblTotalImporte.AutoSize = True
        Me.lblTotalImporte.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotalImporte.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalImporte.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTotalImporte.Location = New System.Drawing.Point(137, 34)
        Me.lblTotalImporte.Name = "lblTotalImporte"
        Me.lblTotalImporte.Size = New System.Drawing.Size(130, 24)
        Me.lblTotalImporte.TabIndex = 187
        Me.lblTotalImporte.Text = "0"
        Me.lblTotalImporte.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTotal.Location = New System.Drawing.Point(3, 34)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(128, 24)
        Me.lblTotal.TabIndex = 186
        Me.lblTotal.Text = "Total:"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblIntImporte
        '
        Me.lblIntImporte.AutoSize = True
        Me.lblIntImporte.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblIntImporte.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntImporte.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblIntImporte.Location = New System.Drawing.Point(137, 17)
        Me.lblIntImporte.Name = "lblIntImporte"
        Me.lblIntImporte.Size = New System.Drawing.Size(130, 17)
        Me.lblIntImporte.TabIndex = 185
        Me.lblIntImporte.Text = "0"
        Me.lblIntImporte.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSelImporte
        '
        Me.lblSelImporte.AutoSize = True
        Me.lblSelImporte.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSelImporte.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelImporte.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSelImporte.Location = New System.Drawing.Point(137, 0)
        Me.lblSelImporte.Name = "lblSelImporte"
        Me.lblSelImporte.Size = New System.Drawing.Size(130, 17)
        Me.lblSelImporte.TabIndex = 184
        Me.lblSelImporte.Text = "0"
        Me.lblSelImporte.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'colVencida
        '
        Me.colVencida.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colVencida.HeaderText = ""
        Me.colVencida.Name = "colVencida"
        Me.colVencida.ReadOnly = True
        Me.colVencida.Visible = False
        Me.colVencida.Width = 20
        '
        'ColVencimiento
        '
        Me.ColVencimiento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColVencimiento.DataPropertyName = "vencimiento"
        Me.ColVencimiento.HeaderText = "Vencimiento"
        Me.ColVencimiento.Name = "ColVencimiento"
        Me.ColVencimiento.ReadOnly = True
        Me.ColVencimiento.Width = 101
        '
        'cuota_cuotas
        '
        Me.cuota_cuotas.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cuota_cuotas.DataPropertyName = "cuota_cuotas"
        Me.cuota_cuotas.HeaderText = "Cuotas"
        Me.cuota_cuotas.Name = "cuota_cuotas"
        Me.cuota_cuotas.ReadOnly = True
        Me.cuota_cuotas.Width = 72
        '
        'ColComprobante
        '
        Me.ColComprobante.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColComprobante.DataPropertyName = "comprobante"
        Me.ColComprobante.HeaderText = "Nro. Comprobante"
        Me.ColComprobante.Name = "ColComprobante"
        Me.ColComprobante.ReadOnly = True
        Me.ColComprobante.Width = 138
        '
        'colSimboloMoneda
        '
        Me.colSimboloMoneda.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colSimboloMoneda.DataPropertyName = "vSimboloMonedaBase"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colSimboloMoneda.DefaultCellStyle = DataGridViewCellStyle6
        Me.colSimboloMoneda.HeaderText = ""
        Me.colSimboloMoneda.Name = "colSimboloMoneda"
        Me.colSimboloMoneda.ReadOnly = True
        Me.colSimboloMoneda.Width = 19
        '
        'saldo
        '
        Me.saldo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.saldo.DataPropertyName = "v_Importe"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "C2"
        DataGridViewCellStyle8.NullValue = Nothing
        Me.saldo.DefaultCellStyle = DataGridViewCellStyle8
        Me.saldo.HeaderText = "Saldo"
        Me.saldo.Name = "saldo"
        Me.saldo.ReadOnly = True
        Me.saldo.Width = 64
        '
        'colImporteOriginal
        '
        Me.colImporteOriginal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colImporteOriginal.DataPropertyName = "v_imputa"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "C2"
        DataGridViewCellStyle7.NullValue = Nothing
        Me.colImporteOriginal.DefaultCellStyle = DataGridViewCellStyle7
        Me.colImporteOriginal.HeaderText = "Imp.Original"
        Me.colImporteOriginal.Name = "colImporteOriginal"
        Me.colImporteOriginal.ReadOnly = True
        Me.colImporteOriginal.Width = 103
        '
        'colVencOriginal
        '
        Me.colVencOriginal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colVencOriginal.DataPropertyName = "npVencimiento"
        Me.colVencOriginal.HeaderText = "Venc.Original"
        Me.colVencOriginal.Name = "colVencOriginal"
        Me.colVencOriginal.ReadOnly = True
        Me.colVencOriginal.Width = 107
        '
        'colFechaOrig
        '
        Me.colFechaOrig.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colFechaOrig.DataPropertyName = "fechahora"
        DataGridViewCellStyle10.Format = "d"
        DataGridViewCellStyle10.NullValue = Nothing
        Me.colFechaOrig.DefaultCellStyle = DataGridViewCellStyle10
        Me.colFechaOrig.HeaderText = "Fecha"
        Me.colFechaOrig.Name = "colFechaOrig"
        Me.colFechaOrig.ReadOnly = True
        Me.colFechaOrig.Width = 65
        '
        'colCuenta
        '
        Me.colCuenta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colCuenta.DataPropertyName = "Cuenta_Descripcion"
        Me.colCuenta.HeaderText = "Cuenta"
        Me.colCuenta.Name = "colCuenta"
        Me.colCuenta.ReadOnly = True
        Me.colCuenta.Width = 73
        '
        'colProcesoCat
        '
        Me.colProcesoCat.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colProcesoCat.DataPropertyName = "vProcesoCat"
        Me.colProcesoCat.HeaderText = "Proceso"
        Me.colProcesoCat.Name = "colProcesoCat"
        Me.colProcesoCat.ReadOnly = True
        Me.colProcesoCat.Width = 77
        '
        'Sucursal
        '
        Me.Sucursal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Sucursal.DataPropertyName = "v_EmpresaSucursal"
        Me.Sucursal.HeaderText = "Sucursal"
        Me.Sucursal.Name = "Sucursal"
        Me.Sucursal.ReadOnly = True
        Me.Sucursal.Width = 81
        '
        'colObservaciones
        '
        Me.colObservaciones.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colObservaciones.DataPropertyName = "npObservacion"
        Me.colObservaciones.HeaderText = "Observaciones"
        Me.colObservaciones.Name = "colObservaciones"
        Me.colObservaciones.ReadOnly = True
        Me.colObservaciones.Width = 116
        '
        'GridFinder1
        '
        Me.GridFinder1.Location = New System.Drawing.Point(378, 500)
        Me.GridFinder1.Name = "GridFinder1"
        Me.GridFinder1.Size = New System.Drawing.Size(225, 30)
        Me.GridFinder1.TabIndex = 8
        '
        'DlgCuotasCliente
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.GridFinder1)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.tstExportar)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.spl)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "DlgCuotasCliente"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cuotas  de Cliente"
        CType(Me.dgvCuotas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spl.Panel1.ResumeLayout(False)
        Me.spl.Panel2.ResumeLayout(False)
        Me.spl.Panel2.PerformLayout()
        CType(Me.spl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spl.ResumeLayout(False)
        CType(Me.dgvComprobante, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splCuotasProd.Panel1.ResumeLayout(False)
        Me.splCuotasProd.Panel2.ResumeLayout(False)
        CType(Me.splCuotasProd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splCuotasProd.ResumeLayout(False)
        CType(Me.dgvFacturaLinea, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.tstExportar.ResumeLayout(False)
        Me.tstExportar.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents lblSeleccionados As System.Windows.Forms.Label
    Friend WithEvents GridFinder1 As GridFinder
    Protected Friend WithEvents dgvCuotas As DataGridView
    Friend WithEvents spl As SplitContainer
    Protected Friend WithEvents dgvComprobante As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents Cuotas As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents SucursalesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents tstExportar As ToolStrip
    Friend WithEvents btnExportar As ToolStripDropDownButton
    Friend WithEvents btnExportarGrilla As ToolStripMenuItem
    Friend WithEvents btnExportaListaPrecio As ToolStripMenuItem
    Friend WithEvents splCuotasProd As SplitContainer
    Protected Friend WithEvents dgvFacturaLinea As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents colNroFactura As DataGridViewTextBoxColumn
    Friend WithEvents lblIntereses As Label
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents lblTotalImporte As Label
    Friend WithEvents lblTotal As Label
    Friend WithEvents lblIntImporte As Label
    Friend WithEvents lblSelImporte As Label
    Friend WithEvents colVencida As DataGridViewImageColumn
    Friend WithEvents ColVencimiento As DataGridViewTextBoxColumn
    Friend WithEvents cuota_cuotas As DataGridViewTextBoxColumn
    Friend WithEvents ColComprobante As DataGridViewTextBoxColumn
    Friend WithEvents colSimboloMoneda As DataGridViewTextBoxColumn
    Friend WithEvents saldo As DataGridViewTextBoxColumn
    Friend WithEvents colImporteOriginal As DataGridViewTextBoxColumn
    Friend WithEvents colVencOriginal As DataGridViewTextBoxColumn
    Friend WithEvents colFechaOrig As DataGridViewTextBoxColumn
    Friend WithEvents colCuenta As DataGridViewTextBoxColumn
    Friend WithEvents colProcesoCat As DataGridViewTextBoxColumn
    Friend WithEvents Sucursal As DataGridViewTextBoxColumn
    Friend WithEvents colObservaciones As DataGridViewTextBoxColumn
End Class
