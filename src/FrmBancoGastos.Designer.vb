<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBancoGastos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmBancoGastos))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.gbxBuscar = New System.Windows.Forms.GroupBox()
        Me.pnlNroOrden = New System.Windows.Forms.Panel()
        Me.txtTipoGasto = New System.Windows.Forms.TextBox()
        Me.cbxBancoCuenta = New System.Windows.Forms.ComboBox()
        Me.cbxBanco = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpFecha = New System.Windows.Forms.DateTimePicker()
        Me.gbxConceptos = New System.Windows.Forms.GroupBox()
        Me.pnlMonedaExtranjera = New System.Windows.Forms.Panel()
        Me.txtImportePesos = New System.Windows.Forms.TextBox()
        Me.txtCotizacion = New System.Windows.Forms.TextBox()
        Me.lblCotización = New System.Windows.Forms.Label()
        Me.lblImportePesos = New System.Windows.Forms.Label()
        Me.spcGastoImp = New System.Windows.Forms.SplitContainer()
        Me.cbxTipoGasto = New System.Windows.Forms.ComboBox()
        Me.cbxImpuesto = New System.Windows.Forms.ComboBox()
        Me.cbxCentroCostos = New System.Windows.Forms.ComboBox()
        Me.rbImpuesto = New System.Windows.Forms.RadioButton()
        Me.rbGasto = New System.Windows.Forms.RadioButton()
        Me.btnCancelarLinea = New System.Windows.Forms.Button()
        Me.btnAgregar = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblImporte = New System.Windows.Forms.Label()
        Me.txtImporte = New System.Windows.Forms.TextBox()
        Me.dgvGastoCompraLinea = New System.Windows.Forms.DataGridView()
        Me.cmtGastoLinea = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnModificar = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnQuitar = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblTitTotal = New System.Windows.Forms.Label()
        Me.lblTotalPesos = New System.Windows.Forms.Label()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.tmrBuscar = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lklQuitarTodas = New System.Windows.Forms.LinkLabel()
        Me.lblTitTotalPesos = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCentroCostos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SucursalDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSimbolo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCotizacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colImportePesos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gbxBuscar.SuspendLayout()
        Me.pnlNroOrden.SuspendLayout()
        Me.gbxConceptos.SuspendLayout()
        Me.pnlMonedaExtranjera.SuspendLayout()
        CType(Me.spcGastoImp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcGastoImp.Panel1.SuspendLayout()
        Me.spcGastoImp.Panel2.SuspendLayout()
        Me.spcGastoImp.SuspendLayout()
        CType(Me.dgvGastoCompraLinea, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmtGastoLinea.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbxBuscar
        '
        Me.gbxBuscar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxBuscar.Controls.Add(Me.pnlNroOrden)
        Me.gbxBuscar.Controls.Add(Me.cbxBancoCuenta)
        Me.gbxBuscar.Controls.Add(Me.cbxBanco)
        Me.gbxBuscar.Controls.Add(Me.Label3)
        Me.gbxBuscar.Controls.Add(Me.Label2)
        Me.gbxBuscar.Controls.Add(Me.Label1)
        Me.gbxBuscar.Controls.Add(Me.dtpFecha)
        Me.gbxBuscar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxBuscar.Location = New System.Drawing.Point(9, 6)
        Me.gbxBuscar.Name = "gbxBuscar"
        Me.gbxBuscar.Size = New System.Drawing.Size(611, 101)
        Me.gbxBuscar.TabIndex = 0
        Me.gbxBuscar.TabStop = False
        '
        'pnlNroOrden
        '
        Me.pnlNroOrden.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlNroOrden.Controls.Add(Me.txtTipoGasto)
        Me.pnlNroOrden.Location = New System.Drawing.Point(312, 52)
        Me.pnlNroOrden.Name = "pnlNroOrden"
        Me.pnlNroOrden.Size = New System.Drawing.Size(208, 41)
        Me.pnlNroOrden.TabIndex = 185
        Me.pnlNroOrden.Visible = False
        '
        'txtTipoGasto
        '
        Me.txtTipoGasto.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTipoGasto.Location = New System.Drawing.Point(12, 10)
        Me.txtTipoGasto.Name = "txtTipoGasto"
        Me.txtTipoGasto.Size = New System.Drawing.Size(183, 21)
        Me.txtTipoGasto.TabIndex = 0
        '
        'cbxBancoCuenta
        '
        Me.cbxBancoCuenta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxBancoCuenta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxBancoCuenta.DropDownWidth = 250
        Me.cbxBancoCuenta.FormattingEnabled = True
        Me.cbxBancoCuenta.Location = New System.Drawing.Point(123, 43)
        Me.cbxBancoCuenta.Name = "cbxBancoCuenta"
        Me.cbxBancoCuenta.Size = New System.Drawing.Size(471, 21)
        Me.cbxBancoCuenta.TabIndex = 3
        '
        'cbxBanco
        '
        Me.cbxBanco.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxBanco.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxBanco.DropDownWidth = 250
        Me.cbxBanco.FormattingEnabled = True
        Me.cbxBanco.Location = New System.Drawing.Point(123, 16)
        Me.cbxBanco.Name = "cbxBanco"
        Me.cbxBanco.Size = New System.Drawing.Size(471, 21)
        Me.cbxBanco.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(72, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Fecha:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(10, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Cuenta Bancaria:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(70, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Banco:"
        '
        'dtpFecha
        '
        Me.dtpFecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecha.Location = New System.Drawing.Point(123, 70)
        Me.dtpFecha.Name = "dtpFecha"
        Me.dtpFecha.Size = New System.Drawing.Size(118, 21)
        Me.dtpFecha.TabIndex = 186
        '
        'gbxConceptos
        '
        Me.gbxConceptos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxConceptos.Controls.Add(Me.pnlMonedaExtranjera)
        Me.gbxConceptos.Controls.Add(Me.spcGastoImp)
        Me.gbxConceptos.Controls.Add(Me.cbxCentroCostos)
        Me.gbxConceptos.Controls.Add(Me.rbImpuesto)
        Me.gbxConceptos.Controls.Add(Me.rbGasto)
        Me.gbxConceptos.Controls.Add(Me.btnCancelarLinea)
        Me.gbxConceptos.Controls.Add(Me.btnAgregar)
        Me.gbxConceptos.Controls.Add(Me.Label4)
        Me.gbxConceptos.Controls.Add(Me.lblImporte)
        Me.gbxConceptos.Controls.Add(Me.txtImporte)
        Me.gbxConceptos.ForeColor = System.Drawing.Color.White
        Me.gbxConceptos.Location = New System.Drawing.Point(9, 113)
        Me.gbxConceptos.Name = "gbxConceptos"
        Me.gbxConceptos.Size = New System.Drawing.Size(611, 107)
        Me.gbxConceptos.TabIndex = 14
        Me.gbxConceptos.TabStop = False
        Me.gbxConceptos.Text = "Conceptos"
        '
        'pnlMonedaExtranjera
        '
        Me.pnlMonedaExtranjera.Controls.Add(Me.txtImportePesos)
        Me.pnlMonedaExtranjera.Controls.Add(Me.txtCotizacion)
        Me.pnlMonedaExtranjera.Controls.Add(Me.lblCotización)
        Me.pnlMonedaExtranjera.Controls.Add(Me.lblImportePesos)
        Me.pnlMonedaExtranjera.Location = New System.Drawing.Point(210, 70)
        Me.pnlMonedaExtranjera.Name = "pnlMonedaExtranjera"
        Me.pnlMonedaExtranjera.Size = New System.Drawing.Size(337, 27)
        Me.pnlMonedaExtranjera.TabIndex = 5
        '
        'txtImportePesos
        '
        Me.txtImportePesos.Location = New System.Drawing.Point(231, 3)
        Me.txtImportePesos.Name = "txtImportePesos"
        Me.txtImportePesos.Size = New System.Drawing.Size(101, 21)
        Me.txtImportePesos.TabIndex = 1
        Me.txtImportePesos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCotizacion
        '
        Me.txtCotizacion.Location = New System.Drawing.Point(79, 3)
        Me.txtCotizacion.Name = "txtCotizacion"
        Me.txtCotizacion.Size = New System.Drawing.Size(97, 21)
        Me.txtCotizacion.TabIndex = 0
        Me.txtCotizacion.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCotización
        '
        Me.lblCotización.AutoSize = True
        Me.lblCotización.Location = New System.Drawing.Point(4, 6)
        Me.lblCotización.Name = "lblCotización"
        Me.lblCotización.Size = New System.Drawing.Size(71, 13)
        Me.lblCotización.TabIndex = 15
        Me.lblCotización.Text = "Cotización:"
        '
        'lblImportePesos
        '
        Me.lblImportePesos.AutoSize = True
        Me.lblImportePesos.Location = New System.Drawing.Point(182, 6)
        Me.lblImportePesos.Name = "lblImportePesos"
        Me.lblImportePesos.Size = New System.Drawing.Size(45, 13)
        Me.lblImportePesos.TabIndex = 15
        Me.lblImportePesos.Text = "Pesos:"
        '
        'spcGastoImp
        '
        Me.spcGastoImp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.spcGastoImp.Location = New System.Drawing.Point(169, 13)
        Me.spcGastoImp.Name = "spcGastoImp"
        '
        'spcGastoImp.Panel1
        '
        Me.spcGastoImp.Panel1.Controls.Add(Me.cbxTipoGasto)
        '
        'spcGastoImp.Panel2
        '
        Me.spcGastoImp.Panel2.Controls.Add(Me.cbxImpuesto)
        Me.spcGastoImp.Size = New System.Drawing.Size(378, 30)
        Me.spcGastoImp.SplitterDistance = 189
        Me.spcGastoImp.TabIndex = 2
        '
        'cbxTipoGasto
        '
        Me.cbxTipoGasto.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxTipoGasto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxTipoGasto.DropDownWidth = 250
        Me.cbxTipoGasto.FormattingEnabled = True
        Me.cbxTipoGasto.Location = New System.Drawing.Point(3, 6)
        Me.cbxTipoGasto.Name = "cbxTipoGasto"
        Me.cbxTipoGasto.Size = New System.Drawing.Size(183, 21)
        Me.cbxTipoGasto.TabIndex = 0
        '
        'cbxImpuesto
        '
        Me.cbxImpuesto.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxImpuesto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxImpuesto.DropDownWidth = 100
        Me.cbxImpuesto.FormattingEnabled = True
        Me.cbxImpuesto.Location = New System.Drawing.Point(3, 6)
        Me.cbxImpuesto.Name = "cbxImpuesto"
        Me.cbxImpuesto.Size = New System.Drawing.Size(177, 21)
        Me.cbxImpuesto.TabIndex = 0
        '
        'cbxCentroCostos
        '
        Me.cbxCentroCostos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxCentroCostos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxCentroCostos.DropDownWidth = 240
        Me.cbxCentroCostos.FormattingEnabled = True
        Me.cbxCentroCostos.Location = New System.Drawing.Point(105, 46)
        Me.cbxCentroCostos.Name = "cbxCentroCostos"
        Me.cbxCentroCostos.Size = New System.Drawing.Size(437, 21)
        Me.cbxCentroCostos.TabIndex = 3
        '
        'rbImpuesto
        '
        Me.rbImpuesto.AutoSize = True
        Me.rbImpuesto.Location = New System.Drawing.Point(83, 21)
        Me.rbImpuesto.Name = "rbImpuesto"
        Me.rbImpuesto.Size = New System.Drawing.Size(79, 17)
        Me.rbImpuesto.TabIndex = 1
        Me.rbImpuesto.Text = "Impuesto"
        Me.rbImpuesto.UseVisualStyleBackColor = True
        '
        'rbGasto
        '
        Me.rbGasto.AutoSize = True
        Me.rbGasto.Checked = True
        Me.rbGasto.Location = New System.Drawing.Point(14, 21)
        Me.rbGasto.Name = "rbGasto"
        Me.rbGasto.Size = New System.Drawing.Size(58, 17)
        Me.rbGasto.TabIndex = 0
        Me.rbGasto.TabStop = True
        Me.rbGasto.Text = "Gasto"
        Me.rbGasto.UseVisualStyleBackColor = True
        '
        'btnCancelarLinea
        '
        Me.btnCancelarLinea.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelarLinea.ForeColor = System.Drawing.Color.Black
        Me.btnCancelarLinea.Image = My.Resources.cross
        Me.btnCancelarLinea.Location = New System.Drawing.Point(551, 57)
        Me.btnCancelarLinea.Name = "btnCancelarLinea"
        Me.btnCancelarLinea.Size = New System.Drawing.Size(49, 30)
        Me.btnCancelarLinea.TabIndex = 7
        Me.btnCancelarLinea.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnCancelarLinea, "Descartar cambios")
        Me.btnCancelarLinea.UseVisualStyleBackColor = True
        '
        'btnAgregar
        '
        Me.btnAgregar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAgregar.ForeColor = System.Drawing.Color.Black
        Me.btnAgregar.Image = CType(resources.GetObject("btnAgregar.Image"), System.Drawing.Image)
        Me.btnAgregar.Location = New System.Drawing.Point(551, 21)
        Me.btnAgregar.Name = "btnAgregar"
        Me.btnAgregar.Size = New System.Drawing.Size(49, 30)
        Me.btnAgregar.TabIndex = 6
        Me.btnAgregar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnAgregar, "Agregar línea")
        Me.btnAgregar.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 13)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Centro Costo:"
        '
        'lblImporte
        '
        Me.lblImporte.AutoEllipsis = True
        Me.lblImporte.Location = New System.Drawing.Point(4, 76)
        Me.lblImporte.Name = "lblImporte"
        Me.lblImporte.Size = New System.Drawing.Size(95, 13)
        Me.lblImporte.TabIndex = 15
        Me.lblImporte.Text = "Importe:"
        Me.lblImporte.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtImporte
        '
        Me.txtImporte.Location = New System.Drawing.Point(105, 73)
        Me.txtImporte.Name = "txtImporte"
        Me.txtImporte.Size = New System.Drawing.Size(99, 21)
        Me.txtImporte.TabIndex = 4
        Me.txtImporte.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dgvGastoCompraLinea
        '
        Me.dgvGastoCompraLinea.AllowUserToAddRows = False
        Me.dgvGastoCompraLinea.AllowUserToDeleteRows = False
        Me.dgvGastoCompraLinea.AllowUserToOrderColumns = True
        Me.dgvGastoCompraLinea.AllowUserToResizeRows = False
        Me.dgvGastoCompraLinea.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvGastoCompraLinea.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvGastoCompraLinea.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgvGastoCompraLinea.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvGastoCompraLinea.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn5, Me.colCentroCostos, Me.SucursalDataGridView, Me.colSimbolo, Me.DataGridViewTextBoxColumn1, Me.colCotizacion, Me.colImportePesos})
        Me.dgvGastoCompraLinea.ContextMenuStrip = Me.cmtGastoLinea
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvGastoCompraLinea.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvGastoCompraLinea.Location = New System.Drawing.Point(9, 239)
        Me.dgvGastoCompraLinea.Name = "dgvGastoCompraLinea"
        Me.dgvGastoCompraLinea.ReadOnly = True
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvGastoCompraLinea.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvGastoCompraLinea.RowHeadersVisible = False
        Me.dgvGastoCompraLinea.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvGastoCompraLinea.Size = New System.Drawing.Size(611, 199)
        Me.dgvGastoCompraLinea.TabIndex = 15
        '
        'cmtGastoLinea
        '
        Me.cmtGastoLinea.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnModificar, Me.btnQuitar})
        Me.cmtGastoLinea.Name = "cmtGastoLinea"
        Me.cmtGastoLinea.Size = New System.Drawing.Size(126, 48)
        '
        'btnModificar
        '
        Me.btnModificar.Image = CType(resources.GetObject("btnModificar.Image"), System.Drawing.Image)
        Me.btnModificar.Name = "btnModificar"
        Me.btnModificar.Size = New System.Drawing.Size(125, 22)
        Me.btnModificar.Text = "Modificar"
        '
        'btnQuitar
        '
        Me.btnQuitar.Image = CType(resources.GetObject("btnQuitar.Image"), System.Drawing.Image)
        Me.btnQuitar.Name = "btnQuitar"
        Me.btnQuitar.Size = New System.Drawing.Size(125, 22)
        Me.btnQuitar.Text = "Quitar"
        '
        'lblTitTotal
        '
        Me.lblTitTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTitTotal.AutoSize = True
        Me.lblTitTotal.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitTotal.Location = New System.Drawing.Point(6, 449)
        Me.lblTitTotal.Name = "lblTitTotal"
        Me.lblTitTotal.Size = New System.Drawing.Size(49, 16)
        Me.lblTitTotal.TabIndex = 26
        Me.lblTitTotal.Text = "Total:"
        '
        'lblTotalPesos
        '
        Me.lblTotalPesos.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotalPesos.AutoSize = True
        Me.lblTotalPesos.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalPesos.Location = New System.Drawing.Point(238, 449)
        Me.lblTotalPesos.Name = "lblTotalPesos"
        Me.lblTotalPesos.Size = New System.Drawing.Size(40, 16)
        Me.lblTotalPesos.TabIndex = 27
        Me.lblTotalPesos.Text = "0,00"
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.ForeColor = System.Drawing.Color.Black
        Me.btnCancelar.Location = New System.Drawing.Point(546, 446)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(75, 23)
        Me.btnCancelar.TabIndex = 25
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'btnAceptar
        '
        Me.btnAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAceptar.ForeColor = System.Drawing.Color.Black
        Me.btnAceptar.Location = New System.Drawing.Point(465, 446)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(75, 23)
        Me.btnAceptar.TabIndex = 24
        Me.btnAceptar.Text = "&Guardar"
        Me.btnAceptar.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'tmrBuscar
        '
        Me.tmrBuscar.Interval = 5000
        '
        'lklQuitarTodas
        '
        Me.lklQuitarTodas.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lklQuitarTodas.AutoSize = True
        Me.lklQuitarTodas.LinkColor = System.Drawing.Color.LightSteelBlue
        Me.lklQuitarTodas.Location = New System.Drawing.Point(486, 223)
        Me.lklQuitarTodas.Name = "lklQuitarTodas"
        Me.lklQuitarTodas.Size = New System.Drawing.Size(134, 13)
        Me.lklQuitarTodas.TabIndex = 28
        Me.lklQuitarTodas.TabStop = True
        Me.lklQuitarTodas.Text = "Quitar todas las líneas"
        '
        'lblTitTotalPesos
        '
        Me.lblTitTotalPesos.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTitTotalPesos.AutoSize = True
        Me.lblTitTotalPesos.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitTotalPesos.Location = New System.Drawing.Point(163, 449)
        Me.lblTitTotalPesos.Name = "lblTitTotalPesos"
        Me.lblTitTotalPesos.Size = New System.Drawing.Size(69, 16)
        Me.lblTitTotalPesos.TabIndex = 26
        Me.lblTitTotalPesos.Text = "Pesos: $"
        '
        'lblTotal
        '
        Me.lblTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.Location = New System.Drawing.Point(67, 449)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(40, 16)
        Me.lblTotal.TabIndex = 27
        Me.lblTotal.Text = "0,00"
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "v_tipo_o_impuesto"
        Me.DataGridViewTextBoxColumn5.HeaderText = "Detalle"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Width = 72
        '
        'colCentroCostos
        '
        Me.colCentroCostos.DataPropertyName = "vCentroCosto"
        Me.colCentroCostos.HeaderText = "Centro Costos"
        Me.colCentroCostos.Name = "colCentroCostos"
        Me.colCentroCostos.ReadOnly = True
        Me.colCentroCostos.Width = 114
        '
        'SucursalDataGridView
        '
        Me.SucursalDataGridView.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.SucursalDataGridView.DataPropertyName = "v_sucursal_nombre"
        Me.SucursalDataGridView.HeaderText = "Sucursal"
        Me.SucursalDataGridView.Name = "SucursalDataGridView"
        Me.SucursalDataGridView.ReadOnly = True
        Me.SucursalDataGridView.Width = 81
        '
        'colSimbolo
        '
        Me.colSimbolo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colSimbolo.DataPropertyName = "vMonedaSimbolo"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colSimbolo.DefaultCellStyle = DataGridViewCellStyle3
        Me.colSimbolo.HeaderText = ""
        Me.colSimbolo.Name = "colSimbolo"
        Me.colSimbolo.ReadOnly = True
        Me.colSimbolo.ToolTipText = "Moneda"
        Me.colSimbolo.Width = 19
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "importe"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn1.HeaderText = "Importe"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 78
        '
        'colCotizacion
        '
        Me.colCotizacion.DataPropertyName = "vCotizacionAdic"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N4"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.colCotizacion.DefaultCellStyle = DataGridViewCellStyle5
        Me.colCotizacion.HeaderText = "Cotiz"
        Me.colCotizacion.Name = "colCotizacion"
        Me.colCotizacion.ReadOnly = True
        Me.colCotizacion.Width = 61
        '
        'colImportePesos
        '
        Me.colImportePesos.DataPropertyName = "vImportePesosAdic"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N4"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.colImportePesos.DefaultCellStyle = DataGridViewCellStyle6
        Me.colImportePesos.HeaderText = "Pesos ($)"
        Me.colImportePesos.Name = "colImportePesos"
        Me.colImportePesos.ReadOnly = True
        Me.colImportePesos.Width = 86
        '
        'FrmBancoGastos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(629, 481)
        Me.Controls.Add(Me.lklQuitarTodas)
        Me.Controls.Add(Me.lblTitTotalPesos)
        Me.Controls.Add(Me.lblTitTotal)
        Me.Controls.Add(Me.dgvGastoCompraLinea)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.lblTotalPesos)
        Me.Controls.Add(Me.gbxBuscar)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.gbxConceptos)
        Me.Controls.Add(Me.btnAceptar)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FrmBancoGastos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gastos Bancarios"
        Me.gbxBuscar.ResumeLayout(False)
        Me.gbxBuscar.PerformLayout()
        Me.pnlNroOrden.ResumeLayout(False)
        Me.pnlNroOrden.PerformLayout()
        Me.gbxConceptos.ResumeLayout(False)
        Me.gbxConceptos.PerformLayout()
        Me.pnlMonedaExtranjera.ResumeLayout(False)
        Me.pnlMonedaExtranjera.PerformLayout()
        Me.spcGastoImp.Panel1.ResumeLayout(False)
        Me.spcGastoImp.Panel2.ResumeLayout(False)
        CType(Me.spcGastoImp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcGastoImp.ResumeLayout(False)
        CType(Me.dgvGastoCompraLinea, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmtGastoLinea.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbxBuscar As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbxBancoCuenta As System.Windows.Forms.ComboBox
    Friend WithEvents cbxBanco As System.Windows.Forms.ComboBox
    Friend WithEvents gbxConceptos As System.Windows.Forms.GroupBox
    Friend WithEvents rbImpuesto As System.Windows.Forms.RadioButton
    Friend WithEvents rbGasto As System.Windows.Forms.RadioButton
    Friend WithEvents cbxImpuesto As System.Windows.Forms.ComboBox
    Friend WithEvents btnAgregar As System.Windows.Forms.Button
    Friend WithEvents cbxTipoGasto As System.Windows.Forms.ComboBox
    Friend WithEvents lblImporte As System.Windows.Forms.Label
    Friend WithEvents txtImporte As System.Windows.Forms.TextBox
    Friend WithEvents dgvGastoCompraLinea As System.Windows.Forms.DataGridView
    Protected WithEvents lblTitTotal As System.Windows.Forms.Label
    Protected WithEvents lblTotalPesos As System.Windows.Forms.Label
    Protected WithEvents btnCancelar As System.Windows.Forms.Button
    Protected WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents cmtGastoLinea As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnQuitar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnModificar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrBuscar As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pnlNroOrden As System.Windows.Forms.Panel
    Friend WithEvents txtTipoGasto As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpFecha As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbxCentroCostos As System.Windows.Forms.ComboBox
    Friend WithEvents btnCancelarLinea As System.Windows.Forms.Button
    Friend WithEvents lklQuitarTodas As System.Windows.Forms.LinkLabel
    Friend WithEvents lblImportePesos As System.Windows.Forms.Label
    Friend WithEvents lblCotización As System.Windows.Forms.Label
    Friend WithEvents txtImportePesos As System.Windows.Forms.TextBox
    Friend WithEvents txtCotizacion As System.Windows.Forms.TextBox
    Protected WithEvents lblTitTotalPesos As System.Windows.Forms.Label
    Protected WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents spcGastoImp As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlMonedaExtranjera As System.Windows.Forms.Panel
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCentroCostos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SucursalDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSimbolo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCotizacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colImportePesos As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
