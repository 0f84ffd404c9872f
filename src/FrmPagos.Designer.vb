Partial Class FrmPagos
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPagos))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.spcTodo = New System.Windows.Forms.SplitContainer()
        Me.gbxPago = New System.Windows.Forms.GroupBox()
        Me.lblAtajosFP = New System.Windows.Forms.Label()
        Me.btnCancelarPago = New System.Windows.Forms.Button()
        Me.btnAgregarPago = New System.Windows.Forms.Button()
        Me.lblSaldo = New System.Windows.Forms.Label()
        Me.chkDeposito = New System.Windows.Forms.CheckBox()
        Me.lklBilletes = New System.Windows.Forms.LinkLabel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtImporte = New System.Windows.Forms.TextBox()
        Me.cbxFormaPago = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.spcAbajo = New System.Windows.Forms.SplitContainer()
        Me.tbcPagos = New System.Windows.Forms.TabControl()
        Me.tbpCheques = New System.Windows.Forms.TabPage()
        Me.gbxCheque = New System.Windows.Forms.GroupBox()
        Me.cbxChequeBanco = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtChequeBancoCod = New System.Windows.Forms.TextBox()
        Me.txtChequePagueseA = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtChequeImporte = New System.Windows.Forms.TextBox()
        Me.txtChequeTitular = New System.Windows.Forms.TextBox()
        Me.dtpChequeVencimiento = New System.Windows.Forms.DateTimePicker()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtChequeNro = New System.Windows.Forms.TextBox()
        Me.lblTitBanco = New System.Windows.Forms.Label()
        Me.txtChequeBanco = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.dtpChequeEmision = New System.Windows.Forms.DateTimePicker()
        Me.tbpTarjeta = New System.Windows.Forms.TabPage()
        Me.gbxTarjeta = New System.Windows.Forms.GroupBox()
        Me.lblAtajosTarjeta = New System.Windows.Forms.Label()
        Me.lblRecargo = New System.Windows.Forms.Label()
        Me.cbxBanco = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cbxPlan = New System.Windows.Forms.ComboBox()
        Me.btoNuevoLote = New System.Windows.Forms.Button()
        Me.cbxPosnet = New System.Windows.Forms.ComboBox()
        Me.cbxTarjeta = New System.Windows.Forms.ComboBox()
        Me.lblPosnet = New System.Windows.Forms.Label()
        Me.lblLote = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtCupon = New System.Windows.Forms.TextBox()
        Me.NUDCuotas = New System.Windows.Forms.NumericUpDown()
        Me.lblCupon = New System.Windows.Forms.Label()
        Me.txtLote = New System.Windows.Forms.TextBox()
        Me.cbxLote = New System.Windows.Forms.ComboBox()
        Me.tbpCtaCte = New System.Windows.Forms.TabPage()
        Me.gbxCtaCte = New System.Windows.Forms.GroupBox()
        Me.spcCtaCte = New System.Windows.Forms.SplitContainer()
        Me.txtComprobanteCtaCte = New System.Windows.Forms.TextBox()
        Me.lblComprobanteCtaCte = New System.Windows.Forms.Label()
        Me.lblPrimerVencCtaCte = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblLeyendaCC = New System.Windows.Forms.Label()
        Me.dtpPrimerVencimiento = New System.Windows.Forms.DateTimePicker()
        Me.dgvPlanesFinanciacion = New System.Windows.Forms.DataGridView()
        Me.cuotaDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.importeDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIntereses = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colVencimiento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cbxMesPrimerVencimiento = New System.Windows.Forms.ComboBox()
        Me.pbxAutorizVencCtaCte = New System.Windows.Forms.PictureBox()
        Me.tbpTransferencia = New System.Windows.Forms.TabPage()
        Me.gbxTransferencia = New System.Windows.Forms.GroupBox()
        Me.cbxCuentaDestino = New System.Windows.Forms.ComboBox()
        Me.dtpFechahoraPagoCuenta = New System.Windows.Forms.DateTimePicker()
        Me.txtNroReferencia = New System.Windows.Forms.TextBox()
        Me.lblFechaHora = New System.Windows.Forms.Label()
        Me.lblCuentaDestino = New System.Windows.Forms.Label()
        Me.lblNroRef = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.dgvPago = New System.Windows.Forms.DataGridView()
        Me.colDetalle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colImportePesos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colImporte = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLote = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCupon = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colConciliado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsPagos = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnModificarPago = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnQuitarPago = New System.Windows.Forms.ToolStripMenuItem()
        Me.erpError = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.spcTodo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcTodo.Panel1.SuspendLayout()
        Me.spcTodo.Panel2.SuspendLayout()
        Me.spcTodo.SuspendLayout()
        Me.gbxPago.SuspendLayout()
        CType(Me.spcAbajo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcAbajo.Panel1.SuspendLayout()
        Me.spcAbajo.Panel2.SuspendLayout()
        Me.spcAbajo.SuspendLayout()
        Me.tbcPagos.SuspendLayout()
        Me.tbpCheques.SuspendLayout()
        Me.gbxCheque.SuspendLayout()
        CType(Me.cbxChequeBanco, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpTarjeta.SuspendLayout()
        Me.gbxTarjeta.SuspendLayout()
        CType(Me.NUDCuotas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpCtaCte.SuspendLayout()
        Me.gbxCtaCte.SuspendLayout()
        CType(Me.spcCtaCte, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcCtaCte.Panel1.SuspendLayout()
        Me.spcCtaCte.Panel2.SuspendLayout()
        Me.spcCtaCte.SuspendLayout()
        CType(Me.dgvPlanesFinanciacion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxAutorizVencCtaCte, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpTransferencia.SuspendLayout()
        Me.gbxTransferencia.SuspendLayout()
        CType(Me.dgvPago, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsPagos.SuspendLayout()
        CType(Me.erpError, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.spcTodo.Panel1.Controls.Add(Me.gbxPago)
        '
        'spcTodo.Panel2
        '
        Me.spcTodo.Panel2.Controls.Add(Me.spcAbajo)
        Me.spcTodo.Size = New System.Drawing.Size(434, 491)
        Me.spcTodo.SplitterDistance = 115
        Me.spcTodo.SplitterWidth = 8
        Me.spcTodo.TabIndex = 0
        '
        'gbxPago
        '
        Me.gbxPago.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxPago.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxPago.Controls.Add(Me.lblAtajosFP)
        Me.gbxPago.Controls.Add(Me.btnCancelarPago)
        Me.gbxPago.Controls.Add(Me.btnAgregarPago)
        Me.gbxPago.Controls.Add(Me.lblSaldo)
        Me.gbxPago.Controls.Add(Me.chkDeposito)
        Me.gbxPago.Controls.Add(Me.lklBilletes)
        Me.gbxPago.Controls.Add(Me.Label7)
        Me.gbxPago.Controls.Add(Me.txtImporte)
        Me.gbxPago.Controls.Add(Me.cbxFormaPago)
        Me.gbxPago.Controls.Add(Me.Label1)
        Me.gbxPago.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxPago.Location = New System.Drawing.Point(12, 12)
        Me.gbxPago.Name = "gbxPago"
        Me.gbxPago.Size = New System.Drawing.Size(410, 100)
        Me.gbxPago.TabIndex = 0
        Me.gbxPago.TabStop = False
        Me.gbxPago.Text = "Pago"
        '
        'lblAtajosFP
        '
        Me.lblAtajosFP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAtajosFP.AutoEllipsis = True
        Me.lblAtajosFP.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAtajosFP.Location = New System.Drawing.Point(60, 10)
        Me.lblAtajosFP.Name = "lblAtajosFP"
        Me.lblAtajosFP.Size = New System.Drawing.Size(342, 13)
        Me.lblAtajosFP.TabIndex = 1000
        Me.lblAtajosFP.Text = "(Atajos de Tarjeta)"
        '
        'btnCancelarPago
        '
        Me.btnCancelarPago.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelarPago.Location = New System.Drawing.Point(355, 55)
        Me.btnCancelarPago.Name = "btnCancelarPago"
        Me.btnCancelarPago.Size = New System.Drawing.Size(30, 30)
        Me.btnCancelarPago.TabIndex = 999
        Me.btnCancelarPago.UseVisualStyleBackColor = True
        '
        'btnAgregarPago
        '
        Me.btnAgregarPago.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAgregarPago.Location = New System.Drawing.Point(319, 55)
        Me.btnAgregarPago.Name = "btnAgregarPago"
        Me.btnAgregarPago.Size = New System.Drawing.Size(30, 30)
        Me.btnAgregarPago.TabIndex = 998
        Me.btnAgregarPago.UseVisualStyleBackColor = True
        '
        'lblSaldo
        '
        Me.lblSaldo.AutoSize = True
        Me.lblSaldo.Location = New System.Drawing.Point(122, 83)
        Me.lblSaldo.Name = "lblSaldo"
        Me.lblSaldo.Size = New System.Drawing.Size(14, 13)
        Me.lblSaldo.TabIndex = 16
        Me.lblSaldo.Text = "0"
        '
        'chkDeposito
        '
        Me.chkDeposito.AutoSize = True
        Me.chkDeposito.Location = New System.Drawing.Point(122, 82)
        Me.chkDeposito.Name = "chkDeposito"
        Me.chkDeposito.Size = New System.Drawing.Size(76, 17)
        Me.chkDeposito.TabIndex = 15
        Me.chkDeposito.Text = "Depósito"
        Me.chkDeposito.UseVisualStyleBackColor = True
        '
        'lklBilletes
        '
        Me.lklBilletes.AutoSize = True
        Me.lklBilletes.Location = New System.Drawing.Point(215, 58)
        Me.lklBilletes.Name = "lklBilletes"
        Me.lklBilletes.Size = New System.Drawing.Size(48, 13)
        Me.lklBilletes.TabIndex = 14
        Me.lklBilletes.TabStop = True
        Me.lklBilletes.Text = "Billetes"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(50, 58)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(58, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Importe:"
        '
        'txtImporte
        '
        Me.txtImporte.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImporte.Location = New System.Drawing.Point(122, 55)
        Me.txtImporte.Name = "txtImporte"
        Me.txtImporte.Size = New System.Drawing.Size(87, 21)
        Me.txtImporte.TabIndex = 1
        '
        'cbxFormaPago
        '
        Me.cbxFormaPago.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxFormaPago.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxFormaPago.DropDownWidth = 200
        Me.cbxFormaPago.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxFormaPago.FormattingEnabled = True
        Me.cbxFormaPago.Location = New System.Drawing.Point(60, 28)
        Me.cbxFormaPago.Name = "cbxFormaPago"
        Me.cbxFormaPago.Size = New System.Drawing.Size(325, 21)
        Me.cbxFormaPago.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Forma:"
        '
        'spcAbajo
        '
        Me.spcAbajo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcAbajo.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.spcAbajo.IsSplitterFixed = True
        Me.spcAbajo.Location = New System.Drawing.Point(0, 0)
        Me.spcAbajo.Name = "spcAbajo"
        Me.spcAbajo.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spcAbajo.Panel1
        '
        Me.spcAbajo.Panel1.Controls.Add(Me.tbcPagos)
        '
        'spcAbajo.Panel2
        '
        Me.spcAbajo.Panel2.Controls.Add(Me.lblTotal)
        Me.spcAbajo.Panel2.Controls.Add(Me.btnCancelar)
        Me.spcAbajo.Panel2.Controls.Add(Me.btnAceptar)
        Me.spcAbajo.Panel2.Controls.Add(Me.dgvPago)
        Me.spcAbajo.Size = New System.Drawing.Size(434, 368)
        Me.spcAbajo.SplitterDistance = 235
        Me.spcAbajo.SplitterWidth = 8
        Me.spcAbajo.TabIndex = 42
        '
        'tbcPagos
        '
        Me.tbcPagos.Controls.Add(Me.tbpCheques)
        Me.tbcPagos.Controls.Add(Me.tbpTarjeta)
        Me.tbcPagos.Controls.Add(Me.tbpCtaCte)
        Me.tbcPagos.Controls.Add(Me.tbpTransferencia)
        Me.tbcPagos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbcPagos.Location = New System.Drawing.Point(0, 0)
        Me.tbcPagos.Name = "tbcPagos"
        Me.tbcPagos.SelectedIndex = 0
        Me.tbcPagos.Size = New System.Drawing.Size(434, 235)
        Me.tbcPagos.TabIndex = 0
        '
        'tbpCheques
        '
        Me.tbpCheques.Controls.Add(Me.gbxCheque)
        Me.tbpCheques.Location = New System.Drawing.Point(4, 22)
        Me.tbpCheques.Name = "tbpCheques"
        Me.tbpCheques.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpCheques.Size = New System.Drawing.Size(426, 209)
        Me.tbpCheques.TabIndex = 0
        Me.tbpCheques.Tag = "CHEQUE TERCERO"
        Me.tbpCheques.Text = "Cheques"
        Me.tbpCheques.UseVisualStyleBackColor = True
        '
        'gbxCheque
        '
        Me.gbxCheque.Controls.Add(Me.cbxChequeBanco)
        Me.gbxCheque.Controls.Add(Me.txtChequeBancoCod)
        Me.gbxCheque.Controls.Add(Me.txtChequePagueseA)
        Me.gbxCheque.Controls.Add(Me.Label3)
        Me.gbxCheque.Controls.Add(Me.Label18)
        Me.gbxCheque.Controls.Add(Me.Label2)
        Me.gbxCheque.Controls.Add(Me.txtChequeImporte)
        Me.gbxCheque.Controls.Add(Me.txtChequeTitular)
        Me.gbxCheque.Controls.Add(Me.dtpChequeVencimiento)
        Me.gbxCheque.Controls.Add(Me.Label8)
        Me.gbxCheque.Controls.Add(Me.Label9)
        Me.gbxCheque.Controls.Add(Me.txtChequeNro)
        Me.gbxCheque.Controls.Add(Me.lblTitBanco)
        Me.gbxCheque.Controls.Add(Me.txtChequeBanco)
        Me.gbxCheque.Controls.Add(Me.Label4)
        Me.gbxCheque.Controls.Add(Me.Label12)
        Me.gbxCheque.Controls.Add(Me.dtpChequeEmision)
        Me.gbxCheque.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbxCheque.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxCheque.Location = New System.Drawing.Point(3, 3)
        Me.gbxCheque.Name = "gbxCheque"
        Me.gbxCheque.Size = New System.Drawing.Size(420, 203)
        Me.gbxCheque.TabIndex = 1
        Me.gbxCheque.TabStop = False
        Me.gbxCheque.Text = "Cheque"
        '
        'cbxChequeBanco
        '
        Me.cbxChequeBanco.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxChequeBanco.Location = New System.Drawing.Point(207, 127)
        Me.cbxChequeBanco.Name = "cbxChequeBanco"
        Me.cbxChequeBanco.Size = New System.Drawing.Size(188, 20)
        Me.cbxChequeBanco.TabIndex = 7
        Me.cbxChequeBanco.Text = "RadDropDownList1"
        '
        'txtChequeBancoCod
        '
        Me.txtChequeBancoCod.Location = New System.Drawing.Point(118, 127)
        Me.txtChequeBancoCod.Name = "txtChequeBancoCod"
        Me.txtChequeBancoCod.Size = New System.Drawing.Size(73, 21)
        Me.txtChequeBancoCod.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtChequeBancoCod, "Buscar por código de banco")
        '
        'txtChequePagueseA
        '
        Me.txtChequePagueseA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtChequePagueseA.Location = New System.Drawing.Point(118, 100)
        Me.txtChequePagueseA.Name = "txtChequePagueseA"
        Me.txtChequePagueseA.Size = New System.Drawing.Size(277, 21)
        Me.txtChequePagueseA.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 157)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 13)
        Me.Label3.TabIndex = 46
        Me.Label3.Text = "Nombre Banco:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(44, 103)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(71, 13)
        Me.Label18.TabIndex = 46
        Me.Label18.Text = "Páguese a:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(22, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 13)
        Me.Label2.TabIndex = 46
        Me.Label2.Text = "Titular Cuenta:"
        '
        'txtChequeImporte
        '
        Me.txtChequeImporte.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtChequeImporte.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChequeImporte.Location = New System.Drawing.Point(308, 19)
        Me.txtChequeImporte.Name = "txtChequeImporte"
        Me.txtChequeImporte.Size = New System.Drawing.Size(87, 21)
        Me.txtChequeImporte.TabIndex = 1
        '
        'txtChequeTitular
        '
        Me.txtChequeTitular.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtChequeTitular.Location = New System.Drawing.Point(118, 73)
        Me.txtChequeTitular.Name = "txtChequeTitular"
        Me.txtChequeTitular.Size = New System.Drawing.Size(277, 21)
        Me.txtChequeTitular.TabIndex = 4
        '
        'dtpChequeVencimiento
        '
        Me.dtpChequeVencimiento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpChequeVencimiento.Location = New System.Drawing.Point(279, 46)
        Me.dtpChequeVencimiento.Name = "dtpChequeVencimiento"
        Me.dtpChequeVencimiento.Size = New System.Drawing.Size(106, 21)
        Me.dtpChequeVencimiento.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(35, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Nro Cheque:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(230, 52)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Cobro:"
        '
        'txtChequeNro
        '
        Me.txtChequeNro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtChequeNro.Location = New System.Drawing.Point(118, 19)
        Me.txtChequeNro.Name = "txtChequeNro"
        Me.txtChequeNro.Size = New System.Drawing.Size(165, 21)
        Me.txtChequeNro.TabIndex = 0
        '
        'lblTitBanco
        '
        Me.lblTitBanco.AutoEllipsis = True
        Me.lblTitBanco.Location = New System.Drawing.Point(8, 130)
        Me.lblTitBanco.Name = "lblTitBanco"
        Me.lblTitBanco.Size = New System.Drawing.Size(107, 13)
        Me.lblTitBanco.TabIndex = 2
        Me.lblTitBanco.Text = "Banco:"
        Me.lblTitBanco.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtChequeBanco
        '
        Me.txtChequeBanco.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtChequeBanco.Location = New System.Drawing.Point(118, 154)
        Me.txtChequeBanco.Name = "txtChequeBanco"
        Me.txtChequeBanco.Size = New System.Drawing.Size(200, 21)
        Me.txtChequeBanco.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(285, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(14, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "$"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(59, 52)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 13)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "Emision:"
        '
        'dtpChequeEmision
        '
        Me.dtpChequeEmision.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpChequeEmision.Location = New System.Drawing.Point(118, 46)
        Me.dtpChequeEmision.Name = "dtpChequeEmision"
        Me.dtpChequeEmision.Size = New System.Drawing.Size(106, 21)
        Me.dtpChequeEmision.TabIndex = 2
        '
        'tbpTarjeta
        '
        Me.tbpTarjeta.Controls.Add(Me.gbxTarjeta)
        Me.tbpTarjeta.Location = New System.Drawing.Point(4, 22)
        Me.tbpTarjeta.Name = "tbpTarjeta"
        Me.tbpTarjeta.Size = New System.Drawing.Size(426, 209)
        Me.tbpTarjeta.TabIndex = 1
        Me.tbpTarjeta.Tag = "TARJETA"
        Me.tbpTarjeta.Text = "Tarjeta"
        Me.tbpTarjeta.UseVisualStyleBackColor = True
        '
        'gbxTarjeta
        '
        Me.gbxTarjeta.Controls.Add(Me.lblAtajosTarjeta)
        Me.gbxTarjeta.Controls.Add(Me.lblRecargo)
        Me.gbxTarjeta.Controls.Add(Me.cbxBanco)
        Me.gbxTarjeta.Controls.Add(Me.Label13)
        Me.gbxTarjeta.Controls.Add(Me.cbxPlan)
        Me.gbxTarjeta.Controls.Add(Me.btoNuevoLote)
        Me.gbxTarjeta.Controls.Add(Me.cbxPosnet)
        Me.gbxTarjeta.Controls.Add(Me.cbxTarjeta)
        Me.gbxTarjeta.Controls.Add(Me.lblPosnet)
        Me.gbxTarjeta.Controls.Add(Me.lblLote)
        Me.gbxTarjeta.Controls.Add(Me.Label11)
        Me.gbxTarjeta.Controls.Add(Me.Label5)
        Me.gbxTarjeta.Controls.Add(Me.Label6)
        Me.gbxTarjeta.Controls.Add(Me.txtCupon)
        Me.gbxTarjeta.Controls.Add(Me.NUDCuotas)
        Me.gbxTarjeta.Controls.Add(Me.lblCupon)
        Me.gbxTarjeta.Controls.Add(Me.txtLote)
        Me.gbxTarjeta.Controls.Add(Me.cbxLote)
        Me.gbxTarjeta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbxTarjeta.Location = New System.Drawing.Point(0, 0)
        Me.gbxTarjeta.Name = "gbxTarjeta"
        Me.gbxTarjeta.Size = New System.Drawing.Size(426, 209)
        Me.gbxTarjeta.TabIndex = 21
        Me.gbxTarjeta.TabStop = False
        Me.gbxTarjeta.Text = "Pago Tarjeta"
        '
        'lblAtajosTarjeta
        '
        Me.lblAtajosTarjeta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAtajosTarjeta.AutoEllipsis = True
        Me.lblAtajosTarjeta.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAtajosTarjeta.Location = New System.Drawing.Point(75, 11)
        Me.lblAtajosTarjeta.Name = "lblAtajosTarjeta"
        Me.lblAtajosTarjeta.Size = New System.Drawing.Size(345, 13)
        Me.lblAtajosTarjeta.TabIndex = 31
        Me.lblAtajosTarjeta.Text = "(Atajos de Tarjeta)"
        '
        'lblRecargo
        '
        Me.lblRecargo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRecargo.AutoEllipsis = True
        Me.lblRecargo.Font = New System.Drawing.Font("Verdana", 7.0!)
        Me.lblRecargo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRecargo.Location = New System.Drawing.Point(220, 109)
        Me.lblRecargo.Name = "lblRecargo"
        Me.lblRecargo.Size = New System.Drawing.Size(190, 39)
        Me.lblRecargo.TabIndex = 4
        Me.lblRecargo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cbxBanco
        '
        Me.cbxBanco.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxBanco.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxBanco.FormattingEnabled = True
        Me.cbxBanco.Items.AddRange(New Object() {"(Sin Especificar)"})
        Me.cbxBanco.Location = New System.Drawing.Point(74, 81)
        Me.cbxBanco.Name = "cbxBanco"
        Me.cbxBanco.Size = New System.Drawing.Size(336, 21)
        Me.cbxBanco.TabIndex = 2
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(20, 84)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(47, 13)
        Me.Label13.TabIndex = 30
        Me.Label13.Text = "Banco:"
        '
        'cbxPlan
        '
        Me.cbxPlan.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxPlan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxPlan.FormattingEnabled = True
        Me.cbxPlan.Location = New System.Drawing.Point(74, 106)
        Me.cbxPlan.Name = "cbxPlan"
        Me.cbxPlan.Size = New System.Drawing.Size(140, 21)
        Me.cbxPlan.TabIndex = 3
        '
        'btoNuevoLote
        '
        Me.btoNuevoLote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btoNuevoLote.ForeColor = System.Drawing.Color.Black
        Me.btoNuevoLote.Image = CType(resources.GetObject("btoNuevoLote.Image"), System.Drawing.Image)
        Me.btoNuevoLote.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btoNuevoLote.Location = New System.Drawing.Point(139, 157)
        Me.btoNuevoLote.Name = "btoNuevoLote"
        Me.btoNuevoLote.Size = New System.Drawing.Size(95, 23)
        Me.btoNuevoLote.TabIndex = 6
        Me.btoNuevoLote.Text = "Nuevo Lote"
        Me.btoNuevoLote.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btoNuevoLote.UseVisualStyleBackColor = True
        '
        'cbxPosnet
        '
        Me.cbxPosnet.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxPosnet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxPosnet.FormattingEnabled = True
        Me.cbxPosnet.Location = New System.Drawing.Point(74, 56)
        Me.cbxPosnet.Name = "cbxPosnet"
        Me.cbxPosnet.Size = New System.Drawing.Size(336, 21)
        Me.cbxPosnet.TabIndex = 1
        '
        'cbxTarjeta
        '
        Me.cbxTarjeta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxTarjeta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxTarjeta.DropDownWidth = 200
        Me.cbxTarjeta.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxTarjeta.FormattingEnabled = True
        Me.cbxTarjeta.Location = New System.Drawing.Point(74, 30)
        Me.cbxTarjeta.Name = "cbxTarjeta"
        Me.cbxTarjeta.Size = New System.Drawing.Size(336, 21)
        Me.cbxTarjeta.TabIndex = 0
        '
        'lblPosnet
        '
        Me.lblPosnet.AutoSize = True
        Me.lblPosnet.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPosnet.Location = New System.Drawing.Point(17, 59)
        Me.lblPosnet.Name = "lblPosnet"
        Me.lblPosnet.Size = New System.Drawing.Size(50, 13)
        Me.lblPosnet.TabIndex = 5
        Me.lblPosnet.Text = "Posnet:"
        '
        'lblLote
        '
        Me.lblLote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblLote.AutoSize = True
        Me.lblLote.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLote.Location = New System.Drawing.Point(32, 162)
        Me.lblLote.Name = "lblLote"
        Me.lblLote.Size = New System.Drawing.Size(36, 13)
        Me.lblLote.TabIndex = 5
        Me.lblLote.Text = "Lote:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(31, 109)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(36, 13)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Plan:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(15, 33)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Tarjeta:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(15, 135)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 13)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Cuotas:"
        '
        'txtCupon
        '
        Me.txtCupon.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtCupon.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCupon.Location = New System.Drawing.Point(74, 185)
        Me.txtCupon.Name = "txtCupon"
        Me.txtCupon.Size = New System.Drawing.Size(93, 21)
        Me.txtCupon.TabIndex = 6
        '
        'NUDCuotas
        '
        Me.NUDCuotas.Location = New System.Drawing.Point(75, 132)
        Me.NUDCuotas.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NUDCuotas.Name = "NUDCuotas"
        Me.NUDCuotas.Size = New System.Drawing.Size(45, 20)
        Me.NUDCuotas.TabIndex = 4
        Me.NUDCuotas.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblCupon
        '
        Me.lblCupon.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCupon.AutoSize = True
        Me.lblCupon.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCupon.Location = New System.Drawing.Point(16, 188)
        Me.lblCupon.Name = "lblCupon"
        Me.lblCupon.Size = New System.Drawing.Size(49, 13)
        Me.lblCupon.TabIndex = 7
        Me.lblCupon.Text = "Cupon:"
        '
        'txtLote
        '
        Me.txtLote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtLote.Location = New System.Drawing.Point(74, 158)
        Me.txtLote.Name = "txtLote"
        Me.txtLote.Size = New System.Drawing.Size(59, 20)
        Me.txtLote.TabIndex = 5
        Me.txtLote.Text = " "
        Me.txtLote.Visible = False
        '
        'cbxLote
        '
        Me.cbxLote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbxLote.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxLote.FormattingEnabled = True
        Me.cbxLote.Location = New System.Drawing.Point(74, 158)
        Me.cbxLote.Name = "cbxLote"
        Me.cbxLote.Size = New System.Drawing.Size(59, 21)
        Me.cbxLote.TabIndex = 5
        '
        'tbpCtaCte
        '
        Me.tbpCtaCte.Controls.Add(Me.gbxCtaCte)
        Me.tbpCtaCte.Location = New System.Drawing.Point(4, 22)
        Me.tbpCtaCte.Name = "tbpCtaCte"
        Me.tbpCtaCte.Size = New System.Drawing.Size(426, 209)
        Me.tbpCtaCte.TabIndex = 2
        Me.tbpCtaCte.Tag = "CTA CTE"
        Me.tbpCtaCte.Text = "Cuenta Corriente"
        Me.tbpCtaCte.UseVisualStyleBackColor = True
        '
        'gbxCtaCte
        '
        Me.gbxCtaCte.Controls.Add(Me.spcCtaCte)
        Me.gbxCtaCte.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbxCtaCte.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxCtaCte.Location = New System.Drawing.Point(0, 0)
        Me.gbxCtaCte.Name = "gbxCtaCte"
        Me.gbxCtaCte.Size = New System.Drawing.Size(426, 209)
        Me.gbxCtaCte.TabIndex = 31
        Me.gbxCtaCte.TabStop = False
        Me.gbxCtaCte.Text = "Cuenta Corriente"
        '
        'spcCtaCte
        '
        Me.spcCtaCte.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcCtaCte.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.spcCtaCte.Location = New System.Drawing.Point(3, 17)
        Me.spcCtaCte.Name = "spcCtaCte"
        Me.spcCtaCte.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spcCtaCte.Panel1
        '
        Me.spcCtaCte.Panel1.Controls.Add(Me.txtComprobanteCtaCte)
        Me.spcCtaCte.Panel1.Controls.Add(Me.lblComprobanteCtaCte)
        '
        'spcCtaCte.Panel2
        '
        Me.spcCtaCte.Panel2.Controls.Add(Me.lblPrimerVencCtaCte)
        Me.spcCtaCte.Panel2.Controls.Add(Me.Label10)
        Me.spcCtaCte.Panel2.Controls.Add(Me.lblLeyendaCC)
        Me.spcCtaCte.Panel2.Controls.Add(Me.dtpPrimerVencimiento)
        Me.spcCtaCte.Panel2.Controls.Add(Me.dgvPlanesFinanciacion)
        Me.spcCtaCte.Panel2.Controls.Add(Me.cbxMesPrimerVencimiento)
        Me.spcCtaCte.Panel2.Controls.Add(Me.pbxAutorizVencCtaCte)
        Me.spcCtaCte.Size = New System.Drawing.Size(420, 189)
        Me.spcCtaCte.SplitterDistance = 28
        Me.spcCtaCte.TabIndex = 37
        '
        'txtComprobanteCtaCte
        '
        Me.txtComprobanteCtaCte.Enabled = False
        Me.txtComprobanteCtaCte.Location = New System.Drawing.Point(125, 2)
        Me.txtComprobanteCtaCte.Name = "txtComprobanteCtaCte"
        Me.txtComprobanteCtaCte.Size = New System.Drawing.Size(134, 21)
        Me.txtComprobanteCtaCte.TabIndex = 2
        Me.txtComprobanteCtaCte.Visible = False
        '
        'lblComprobanteCtaCte
        '
        Me.lblComprobanteCtaCte.AutoSize = True
        Me.lblComprobanteCtaCte.Enabled = False
        Me.lblComprobanteCtaCte.Location = New System.Drawing.Point(5, 5)
        Me.lblComprobanteCtaCte.Name = "lblComprobanteCtaCte"
        Me.lblComprobanteCtaCte.Size = New System.Drawing.Size(114, 13)
        Me.lblComprobanteCtaCte.TabIndex = 33
        Me.lblComprobanteCtaCte.Text = "Comprobante Nro:"
        Me.lblComprobanteCtaCte.Visible = False
        '
        'lblPrimerVencCtaCte
        '
        Me.lblPrimerVencCtaCte.AutoSize = True
        Me.lblPrimerVencCtaCte.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrimerVencCtaCte.Location = New System.Drawing.Point(5, 8)
        Me.lblPrimerVencCtaCte.Name = "lblPrimerVencCtaCte"
        Me.lblPrimerVencCtaCte.Size = New System.Drawing.Size(80, 13)
        Me.lblPrimerVencCtaCte.TabIndex = 9
        Me.lblPrimerVencCtaCte.Text = "Primer Vto*:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(5, 27)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(200, 13)
        Me.Label10.TabIndex = 36
        Me.Label10.Text = "Seleccione un plan de cuotas:"
        '
        'lblLeyendaCC
        '
        Me.lblLeyendaCC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblLeyendaCC.AutoSize = True
        Me.lblLeyendaCC.Font = New System.Drawing.Font("Verdana", 6.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLeyendaCC.Location = New System.Drawing.Point(6, 133)
        Me.lblLeyendaCC.Name = "lblLeyendaCC"
        Me.lblLeyendaCC.Size = New System.Drawing.Size(238, 12)
        Me.lblLeyendaCC.TabIndex = 35
        Me.lblLeyendaCC.Text = "* Depende de la forma de pago y de las cuotas"
        '
        'dtpPrimerVencimiento
        '
        Me.dtpPrimerVencimiento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpPrimerVencimiento.Location = New System.Drawing.Point(85, 4)
        Me.dtpPrimerVencimiento.Name = "dtpPrimerVencimiento"
        Me.dtpPrimerVencimiento.Size = New System.Drawing.Size(137, 21)
        Me.dtpPrimerVencimiento.TabIndex = 31
        '
        'dgvPlanesFinanciacion
        '
        Me.dgvPlanesFinanciacion.AllowUserToAddRows = False
        Me.dgvPlanesFinanciacion.AllowUserToDeleteRows = False
        Me.dgvPlanesFinanciacion.AllowUserToResizeRows = False
        Me.dgvPlanesFinanciacion.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvPlanesFinanciacion.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.dgvPlanesFinanciacion.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPlanesFinanciacion.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.cuotaDataGridView, Me.importeDataGridView, Me.colIntereses, Me.colVencimiento})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPlanesFinanciacion.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvPlanesFinanciacion.Location = New System.Drawing.Point(19, 43)
        Me.dgvPlanesFinanciacion.Name = "dgvPlanesFinanciacion"
        Me.dgvPlanesFinanciacion.ReadOnly = True
        Me.dgvPlanesFinanciacion.RowHeadersVisible = False
        Me.dgvPlanesFinanciacion.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPlanesFinanciacion.Size = New System.Drawing.Size(380, 78)
        Me.dgvPlanesFinanciacion.TabIndex = 4
        '
        'cuotaDataGridView
        '
        Me.cuotaDataGridView.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.cuotaDataGridView.DataPropertyName = "cuota"
        Me.cuotaDataGridView.HeaderText = "Cuotas"
        Me.cuotaDataGridView.Name = "cuotaDataGridView"
        Me.cuotaDataGridView.ReadOnly = True
        Me.cuotaDataGridView.Width = 72
        '
        'importeDataGridView
        '
        Me.importeDataGridView.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.importeDataGridView.DataPropertyName = "v_importe"
        Me.importeDataGridView.HeaderText = "Importe"
        Me.importeDataGridView.Name = "importeDataGridView"
        Me.importeDataGridView.ReadOnly = True
        '
        'colIntereses
        '
        Me.colIntereses.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colIntereses.DataPropertyName = "interes"
        Me.colIntereses.HeaderText = "Int."
        Me.colIntereses.Name = "colIntereses"
        Me.colIntereses.ReadOnly = True
        Me.colIntereses.Width = 52
        '
        'colVencimiento
        '
        Me.colVencimiento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colVencimiento.DataPropertyName = "vTipoVencimiento"
        Me.colVencimiento.HeaderText = "Vencimiento"
        Me.colVencimiento.Name = "colVencimiento"
        Me.colVencimiento.ReadOnly = True
        Me.colVencimiento.Width = 101
        '
        'cbxMesPrimerVencimiento
        '
        Me.cbxMesPrimerVencimiento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxMesPrimerVencimiento.FormattingEnabled = True
        Me.cbxMesPrimerVencimiento.Location = New System.Drawing.Point(85, 5)
        Me.cbxMesPrimerVencimiento.Name = "cbxMesPrimerVencimiento"
        Me.cbxMesPrimerVencimiento.Size = New System.Drawing.Size(167, 21)
        Me.cbxMesPrimerVencimiento.TabIndex = 3
        Me.cbxMesPrimerVencimiento.Visible = False
        '
        'pbxAutorizVencCtaCte
        '
        Me.pbxAutorizVencCtaCte.Image = CType(resources.GetObject("pbxAutorizVencCtaCte.Image"), System.Drawing.Image)
        Me.pbxAutorizVencCtaCte.Location = New System.Drawing.Point(235, 4)
        Me.pbxAutorizVencCtaCte.Name = "pbxAutorizVencCtaCte"
        Me.pbxAutorizVencCtaCte.Size = New System.Drawing.Size(21, 21)
        Me.pbxAutorizVencCtaCte.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbxAutorizVencCtaCte.TabIndex = 34
        Me.pbxAutorizVencCtaCte.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxAutorizVencCtaCte, "Autorizar vencimientos superiores al tope")
        '
        'tbpTransferencia
        '
        Me.tbpTransferencia.Controls.Add(Me.gbxTransferencia)
        Me.tbpTransferencia.Location = New System.Drawing.Point(4, 22)
        Me.tbpTransferencia.Name = "tbpTransferencia"
        Me.tbpTransferencia.Size = New System.Drawing.Size(426, 209)
        Me.tbpTransferencia.TabIndex = 3
        Me.tbpTransferencia.Tag = "TRANSFERENCIA"
        Me.tbpTransferencia.Text = "Transferencia"
        Me.tbpTransferencia.UseVisualStyleBackColor = True
        '
        'gbxTransferencia
        '
        Me.gbxTransferencia.Controls.Add(Me.cbxCuentaDestino)
        Me.gbxTransferencia.Controls.Add(Me.dtpFechahoraPagoCuenta)
        Me.gbxTransferencia.Controls.Add(Me.txtNroReferencia)
        Me.gbxTransferencia.Controls.Add(Me.lblFechaHora)
        Me.gbxTransferencia.Controls.Add(Me.lblCuentaDestino)
        Me.gbxTransferencia.Controls.Add(Me.lblNroRef)
        Me.gbxTransferencia.Location = New System.Drawing.Point(3, 3)
        Me.gbxTransferencia.Name = "gbxTransferencia"
        Me.gbxTransferencia.Size = New System.Drawing.Size(420, 211)
        Me.gbxTransferencia.TabIndex = 0
        Me.gbxTransferencia.TabStop = False
        Me.gbxTransferencia.Text = "Depósito"
        '
        'cbxCuentaDestino
        '
        Me.cbxCuentaDestino.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxCuentaDestino.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxCuentaDestino.DropDownWidth = 350
        Me.cbxCuentaDestino.FormattingEnabled = True
        Me.cbxCuentaDestino.Location = New System.Drawing.Point(106, 87)
        Me.cbxCuentaDestino.Name = "cbxCuentaDestino"
        Me.cbxCuentaDestino.Size = New System.Drawing.Size(198, 21)
        Me.cbxCuentaDestino.TabIndex = 12
        '
        'dtpFechahoraPagoCuenta
        '
        Me.dtpFechahoraPagoCuenta.CustomFormat = "dd/MM/yy HH:mm"
        Me.dtpFechahoraPagoCuenta.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFechahoraPagoCuenta.Location = New System.Drawing.Point(108, 57)
        Me.dtpFechahoraPagoCuenta.Name = "dtpFechahoraPagoCuenta"
        Me.dtpFechahoraPagoCuenta.Size = New System.Drawing.Size(133, 20)
        Me.dtpFechahoraPagoCuenta.TabIndex = 15
        '
        'txtNroReferencia
        '
        Me.txtNroReferencia.Location = New System.Drawing.Point(108, 27)
        Me.txtNroReferencia.Name = "txtNroReferencia"
        Me.txtNroReferencia.Size = New System.Drawing.Size(133, 20)
        Me.txtNroReferencia.TabIndex = 14
        '
        'lblFechaHora
        '
        Me.lblFechaHora.AutoSize = True
        Me.lblFechaHora.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFechaHora.Location = New System.Drawing.Point(25, 62)
        Me.lblFechaHora.Name = "lblFechaHora"
        Me.lblFechaHora.Size = New System.Drawing.Size(72, 13)
        Me.lblFechaHora.TabIndex = 13
        Me.lblFechaHora.Text = "Fecha y hora:"
        '
        'lblCuentaDestino
        '
        Me.lblCuentaDestino.AutoEllipsis = True
        Me.lblCuentaDestino.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCuentaDestino.Location = New System.Drawing.Point(-1, 87)
        Me.lblCuentaDestino.Name = "lblCuentaDestino"
        Me.lblCuentaDestino.Size = New System.Drawing.Size(98, 16)
        Me.lblCuentaDestino.TabIndex = 11
        Me.lblCuentaDestino.Text = "Cuenta Destino:"
        Me.lblCuentaDestino.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNroRef
        '
        Me.lblNroRef.AutoSize = True
        Me.lblNroRef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNroRef.Location = New System.Drawing.Point(15, 30)
        Me.lblNroRef.Name = "lblNroRef"
        Me.lblNroRef.Size = New System.Drawing.Size(82, 13)
        Me.lblNroRef.TabIndex = 9
        Me.lblNroRef.Text = "Nro Referencia:"
        '
        'lblTotal
        '
        Me.lblTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.Location = New System.Drawing.Point(12, 80)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(43, 15)
        Me.lblTotal.TabIndex = 2
        Me.lblTotal.Text = "Total:"
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.Location = New System.Drawing.Point(347, 77)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(75, 23)
        Me.btnCancelar.TabIndex = 1
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'btnAceptar
        '
        Me.btnAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAceptar.Location = New System.Drawing.Point(266, 77)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(75, 23)
        Me.btnAceptar.TabIndex = 1
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.UseVisualStyleBackColor = True
        '
        'dgvPago
        '
        Me.dgvPago.AllowUserToAddRows = False
        Me.dgvPago.AllowUserToDeleteRows = False
        Me.dgvPago.AllowUserToOrderColumns = True
        Me.dgvPago.AllowUserToResizeRows = False
        Me.dgvPago.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvPago.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvPago.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgvPago.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvPago.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDetalle, Me.colImportePesos, Me.colImporte, Me.colLote, Me.colCupon, Me.colConciliado})
        Me.dgvPago.ContextMenuStrip = Me.cmsPagos
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPago.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvPago.Location = New System.Drawing.Point(12, 2)
        Me.dgvPago.Name = "dgvPago"
        Me.dgvPago.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPago.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvPago.RowHeadersVisible = False
        Me.dgvPago.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPago.Size = New System.Drawing.Size(410, 69)
        Me.dgvPago.TabIndex = 0
        '
        'colDetalle
        '
        Me.colDetalle.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colDetalle.DataPropertyName = "vFormaPago"
        Me.colDetalle.HeaderText = "Forma"
        Me.colDetalle.Name = "colDetalle"
        Me.colDetalle.ReadOnly = True
        Me.colDetalle.Width = 61
        '
        'colImportePesos
        '
        Me.colImportePesos.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colImportePesos.DataPropertyName = "v_total"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "C2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.colImportePesos.DefaultCellStyle = DataGridViewCellStyle4
        Me.colImportePesos.HeaderText = "Importe $"
        Me.colImportePesos.Name = "colImportePesos"
        Me.colImportePesos.ReadOnly = True
        Me.colImportePesos.Width = 76
        '
        'colImporte
        '
        Me.colImporte.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colImporte.DataPropertyName = "Importe"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N2"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.colImporte.DefaultCellStyle = DataGridViewCellStyle5
        Me.colImporte.HeaderText = "Importe"
        Me.colImporte.Name = "colImporte"
        Me.colImporte.ReadOnly = True
        Me.colImporte.Width = 67
        '
        'colLote
        '
        Me.colLote.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colLote.DataPropertyName = "lote"
        Me.colLote.HeaderText = "Lote"
        Me.colLote.Name = "colLote"
        Me.colLote.ReadOnly = True
        Me.colLote.Visible = False
        '
        'colCupon
        '
        Me.colCupon.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colCupon.DataPropertyName = "cupon"
        Me.colCupon.HeaderText = "Cupon"
        Me.colCupon.Name = "colCupon"
        Me.colCupon.ReadOnly = True
        Me.colCupon.Visible = False
        '
        'colConciliado
        '
        Me.colConciliado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colConciliado.DataPropertyName = "conciliado"
        Me.colConciliado.HeaderText = "Conciliado"
        Me.colConciliado.Name = "colConciliado"
        Me.colConciliado.ReadOnly = True
        Me.colConciliado.Visible = False
        '
        'cmsPagos
        '
        Me.cmsPagos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnModificarPago, Me.btnQuitarPago})
        Me.cmsPagos.Name = "cmsPagos"
        Me.cmsPagos.Size = New System.Drawing.Size(126, 48)
        '
        'btnModificarPago
        '
        Me.btnModificarPago.Name = "btnModificarPago"
        Me.btnModificarPago.Size = New System.Drawing.Size(125, 22)
        Me.btnModificarPago.Text = "Modificar"
        '
        'btnQuitarPago
        '
        Me.btnQuitarPago.Name = "btnQuitarPago"
        Me.btnQuitarPago.Size = New System.Drawing.Size(125, 22)
        Me.btnQuitarPago.Text = "Quitar"
        '
        'erpError
        '
        Me.erpError.ContainerControl = Me
        '
        'FrmPagos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(434, 491)
        Me.Controls.Add(Me.spcTodo)
        Me.Name = "FrmPagos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Administrar Pagos"
        Me.spcTodo.Panel1.ResumeLayout(False)
        Me.spcTodo.Panel2.ResumeLayout(False)
        CType(Me.spcTodo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcTodo.ResumeLayout(False)
        Me.gbxPago.ResumeLayout(False)
        Me.gbxPago.PerformLayout()
        Me.spcAbajo.Panel1.ResumeLayout(False)
        Me.spcAbajo.Panel2.ResumeLayout(False)
        Me.spcAbajo.Panel2.PerformLayout()
        CType(Me.spcAbajo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcAbajo.ResumeLayout(False)
        Me.tbcPagos.ResumeLayout(False)
        Me.tbpCheques.ResumeLayout(False)
        Me.gbxCheque.ResumeLayout(False)
        Me.gbxCheque.PerformLayout()
        CType(Me.cbxChequeBanco, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpTarjeta.ResumeLayout(False)
        Me.gbxTarjeta.ResumeLayout(False)
        Me.gbxTarjeta.PerformLayout()
        CType(Me.NUDCuotas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpCtaCte.ResumeLayout(False)
        Me.gbxCtaCte.ResumeLayout(False)
        Me.spcCtaCte.Panel1.ResumeLayout(False)
        Me.spcCtaCte.Panel1.PerformLayout()
        Me.spcCtaCte.Panel2.ResumeLayout(False)
        Me.spcCtaCte.Panel2.PerformLayout()
        CType(Me.spcCtaCte, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcCtaCte.ResumeLayout(False)
        CType(Me.dgvPlanesFinanciacion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxAutorizVencCtaCte, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpTransferencia.ResumeLayout(False)
        Me.gbxTransferencia.ResumeLayout(False)
        Me.gbxTransferencia.PerformLayout()
        CType(Me.dgvPago, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsPagos.ResumeLayout(False)
        CType(Me.erpError, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
