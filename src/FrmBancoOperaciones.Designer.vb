Partial Class FrmBancoOperaciones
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

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmBancoOperaciones))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tbcOperaciones = New System.Windows.Forms.TabControl()
        Me.tbpDeposito = New System.Windows.Forms.TabPage()
        Me.btnVerSaldosCtaCteBanco = New System.Windows.Forms.Button()
        Me.lblDepOrigen = New System.Windows.Forms.Label()
        Me.lblDepDestino = New System.Windows.Forms.Label()
        Me.pnlDepDestino = New System.Windows.Forms.Panel()
        Me.lblDepSaldoCtaBancDestino = New System.Windows.Forms.Label()
        Me.cbxDepBancoCuentaDestino = New System.Windows.Forms.ComboBox()
        Me.lblDepBancoCuentaDestino = New System.Windows.Forms.Label()
        Me.pnlDepOrigen = New System.Windows.Forms.Panel()
        Me.txtBuscarCheques = New System.Windows.Forms.TextBox()
        Me.txtDepImporte = New System.Windows.Forms.TextBox()
        Me.btnDepBuscarCheques = New System.Windows.Forms.Button()
        Me.dgvDepCheques = New System.Windows.Forms.DataGridView()
        Me.detalleDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.comprobanteDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDepMonedaSimbolo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.importeDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsCheques = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnQuitarCheque = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblDepSaldoCtaOrigen = New System.Windows.Forms.Label()
        Me.lklDepBilletes = New System.Windows.Forms.LinkLabel()
        Me.cbxDepCuentaOrigen = New System.Windows.Forms.ComboBox()
        Me.rbtDepEfectivo = New System.Windows.Forms.RadioButton()
        Me.rbtDepCheques = New System.Windows.Forms.RadioButton()
        Me.tbpExtraccion = New System.Windows.Forms.TabPage()
        Me.btnVerSaldosCtaCteExt = New System.Windows.Forms.Button()
        Me.lblExtOrigen = New System.Windows.Forms.Label()
        Me.lblExtDestino = New System.Windows.Forms.Label()
        Me.pnlExtDestino = New System.Windows.Forms.Panel()
        Me.lklExtBilletes = New System.Windows.Forms.LinkLabel()
        Me.cbxExtCuentaDestino = New System.Windows.Forms.ComboBox()
        Me.lblExtEfectivoDestino = New System.Windows.Forms.Label()
        Me.pnlExtOrigen = New System.Windows.Forms.Panel()
        Me.btnExtCargarCheque = New System.Windows.Forms.Button()
        Me.dgvExtCheques = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colExtMoneda = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtExtImporte = New System.Windows.Forms.TextBox()
        Me.lblExtSaldoBancoCuentaOrigen = New System.Windows.Forms.Label()
        Me.cbxExtBancoCuentaOrigen = New System.Windows.Forms.ComboBox()
        Me.chkExtDescubierto = New System.Windows.Forms.CheckBox()
        Me.rbtExtBancoCuentaOrigen = New System.Windows.Forms.RadioButton()
        Me.rbtExtChequePropio = New System.Windows.Forms.RadioButton()
        Me.tbpTransferencia = New System.Windows.Forms.TabPage()
        Me.btnVerSaldosCtaCteTrans = New System.Windows.Forms.Button()
        Me.lblTranOrigen = New System.Windows.Forms.Label()
        Me.lblTranDestino = New System.Windows.Forms.Label()
        Me.pnlTranDestino = New System.Windows.Forms.Panel()
        Me.lblTranSaldoBancoCuentaDestino = New System.Windows.Forms.Label()
        Me.cbxTranBancoCuentaDestino = New System.Windows.Forms.ComboBox()
        Me.lblTranBancoCuentaDestino = New System.Windows.Forms.Label()
        Me.pnlTranOrigen = New System.Windows.Forms.Panel()
        Me.lblTranBancoCuentaOrigen = New System.Windows.Forms.Label()
        Me.txtTranImporte = New System.Windows.Forms.TextBox()
        Me.chkTranFechaDiferida = New System.Windows.Forms.CheckBox()
        Me.lblTranSaldoBancoCuentaOrigen = New System.Windows.Forms.Label()
        Me.dtpTranFechaDiferida = New System.Windows.Forms.DateTimePicker()
        Me.cbxTranBancoCuentaOrigen = New System.Windows.Forms.ComboBox()
        Me.chkTranDescubierto = New System.Windows.Forms.CheckBox()
        Me.tbpCobro = New System.Windows.Forms.TabPage()
        Me.lblCobOrigen = New System.Windows.Forms.Label()
        Me.lblCobDestino = New System.Windows.Forms.Label()
        Me.pnlCobDestino = New System.Windows.Forms.Panel()
        Me.chkCobroMantenerColor = New System.Windows.Forms.CheckBox()
        Me.lklCobBilletes = New System.Windows.Forms.LinkLabel()
        Me.cbxCobCuentaDestino = New System.Windows.Forms.ComboBox()
        Me.cbx = New System.Windows.Forms.Label()
        Me.pnlCobOrigen = New System.Windows.Forms.Panel()
        Me.txtCobBuscarCheques = New System.Windows.Forms.TextBox()
        Me.btnCobBuscarCheques = New System.Windows.Forms.Button()
        Me.dgvCobCheques = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCobMonedaSimbolo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblCobChequesOrigen = New System.Windows.Forms.Label()
        Me.tbpTransfARendir = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtBuscarTransfARendir = New System.Windows.Forms.TextBox()
        Me.btnBuscarTransfARendir = New System.Windows.Forms.Button()
        Me.dgvTransfARendir = New System.Windows.Forms.DataGridView()
        Me.colNroReferencia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colImporte = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCuentaDestino = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cbxUsuRealiza = New System.Windows.Forms.ComboBox()
        Me.txtObservaciones = New System.Windows.Forms.TextBox()
        Me.dtpFechaHora = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNroReferencia = New System.Windows.Forms.TextBox()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.lblImporteTotal = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.tbcOperaciones.SuspendLayout()
        Me.tbpDeposito.SuspendLayout()
        Me.pnlDepDestino.SuspendLayout()
        Me.pnlDepOrigen.SuspendLayout()
        CType(Me.dgvDepCheques, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsCheques.SuspendLayout()
        Me.tbpExtraccion.SuspendLayout()
        Me.pnlExtDestino.SuspendLayout()
        Me.pnlExtOrigen.SuspendLayout()
        CType(Me.dgvExtCheques, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpTransferencia.SuspendLayout()
        Me.pnlTranDestino.SuspendLayout()
        Me.pnlTranOrigen.SuspendLayout()
        Me.tbpCobro.SuspendLayout()
        Me.pnlCobDestino.SuspendLayout()
        Me.pnlCobOrigen.SuspendLayout()
        CType(Me.dgvCobCheques, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpTransfARendir.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvTransfARendir, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbcOperaciones
        '
        Me.tbcOperaciones.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbcOperaciones.Controls.Add(Me.tbpDeposito)
        Me.tbcOperaciones.Controls.Add(Me.tbpExtraccion)
        Me.tbcOperaciones.Controls.Add(Me.tbpTransferencia)
        Me.tbcOperaciones.Controls.Add(Me.tbpCobro)
        Me.tbcOperaciones.Controls.Add(Me.tbpTransfARendir)
        Me.tbcOperaciones.Location = New System.Drawing.Point(12, 137)
        Me.tbcOperaciones.Name = "tbcOperaciones"
        Me.tbcOperaciones.SelectedIndex = 0
        Me.tbcOperaciones.Size = New System.Drawing.Size(512, 281)
        Me.tbcOperaciones.TabIndex = 0
        '
        'tbpDeposito
        '
        Me.tbpDeposito.Controls.Add(Me.btnVerSaldosCtaCteBanco)
        Me.tbpDeposito.Controls.Add(Me.lblDepOrigen)
        Me.tbpDeposito.Controls.Add(Me.lblDepDestino)
        Me.tbpDeposito.Controls.Add(Me.pnlDepDestino)
        Me.tbpDeposito.Controls.Add(Me.pnlDepOrigen)
        Me.tbpDeposito.Location = New System.Drawing.Point(4, 22)
        Me.tbpDeposito.Name = "tbpDeposito"
        Me.tbpDeposito.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpDeposito.Size = New System.Drawing.Size(504, 255)
        Me.tbpDeposito.TabIndex = 0
        Me.tbpDeposito.Tag = "DEPOSITO"
        Me.tbpDeposito.Text = "Depósito"
        Me.tbpDeposito.UseVisualStyleBackColor = True
        '
        'btnVerSaldosCtaCteBanco
        '
        Me.btnVerSaldosCtaCteBanco.Image = CType(resources.GetObject("btnVerSaldosCtaCteBanco.Image"), System.Drawing.Image)
        Me.btnVerSaldosCtaCteBanco.Location = New System.Drawing.Point(470, 4)
        Me.btnVerSaldosCtaCteBanco.Name = "btnVerSaldosCtaCteBanco"
        Me.btnVerSaldosCtaCteBanco.Size = New System.Drawing.Size(26, 26)
        Me.btnVerSaldosCtaCteBanco.TabIndex = 47
        Me.ToolTip1.SetToolTip(Me.btnVerSaldosCtaCteBanco, "Ver Saldos Cta Cte")
        Me.btnVerSaldosCtaCteBanco.UseVisualStyleBackColor = True
        '
        'lblDepOrigen
        '
        Me.lblDepOrigen.AutoSize = True
        Me.lblDepOrigen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDepOrigen.Location = New System.Drawing.Point(29, 28)
        Me.lblDepOrigen.Name = "lblDepOrigen"
        Me.lblDepOrigen.Size = New System.Drawing.Size(38, 13)
        Me.lblDepOrigen.TabIndex = 9
        Me.lblDepOrigen.Text = "Origen"
        '
        'lblDepDestino
        '
        Me.lblDepDestino.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDepDestino.AutoSize = True
        Me.lblDepDestino.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDepDestino.Location = New System.Drawing.Point(29, 191)
        Me.lblDepDestino.Name = "lblDepDestino"
        Me.lblDepDestino.Size = New System.Drawing.Size(43, 13)
        Me.lblDepDestino.TabIndex = 9
        Me.lblDepDestino.Text = "Destino"
        '
        'pnlDepDestino
        '
        Me.pnlDepDestino.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDepDestino.Controls.Add(Me.lblDepSaldoCtaBancDestino)
        Me.pnlDepDestino.Controls.Add(Me.cbxDepBancoCuentaDestino)
        Me.pnlDepDestino.Controls.Add(Me.lblDepBancoCuentaDestino)
        Me.pnlDepDestino.Location = New System.Drawing.Point(15, 195)
        Me.pnlDepDestino.Name = "pnlDepDestino"
        Me.pnlDepDestino.Size = New System.Drawing.Size(489, 53)
        Me.pnlDepDestino.TabIndex = 1
        '
        'lblDepSaldoCtaBancDestino
        '
        Me.lblDepSaldoCtaBancDestino.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDepSaldoCtaBancDestino.AutoSize = True
        Me.lblDepSaldoCtaBancDestino.Location = New System.Drawing.Point(366, 17)
        Me.lblDepSaldoCtaBancDestino.Name = "lblDepSaldoCtaBancDestino"
        Me.lblDepSaldoCtaBancDestino.Size = New System.Drawing.Size(37, 13)
        Me.lblDepSaldoCtaBancDestino.TabIndex = 6
        Me.lblDepSaldoCtaBancDestino.Text = "Saldo:"
        '
        'cbxDepBancoCuentaDestino
        '
        Me.cbxDepBancoCuentaDestino.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxDepBancoCuentaDestino.DropDownWidth = 450
        Me.cbxDepBancoCuentaDestino.FormattingEnabled = True
        Me.cbxDepBancoCuentaDestino.Location = New System.Drawing.Point(91, 14)
        Me.cbxDepBancoCuentaDestino.Name = "cbxDepBancoCuentaDestino"
        Me.cbxDepBancoCuentaDestino.Size = New System.Drawing.Size(258, 21)
        Me.cbxDepBancoCuentaDestino.TabIndex = 4
        '
        'lblDepBancoCuentaDestino
        '
        Me.lblDepBancoCuentaDestino.AutoSize = True
        Me.lblDepBancoCuentaDestino.Location = New System.Drawing.Point(38, 18)
        Me.lblDepBancoCuentaDestino.Name = "lblDepBancoCuentaDestino"
        Me.lblDepBancoCuentaDestino.Size = New System.Drawing.Size(44, 13)
        Me.lblDepBancoCuentaDestino.TabIndex = 5
        Me.lblDepBancoCuentaDestino.Text = "Cuenta:"
        '
        'pnlDepOrigen
        '
        Me.pnlDepOrigen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDepOrigen.Controls.Add(Me.txtBuscarCheques)
        Me.pnlDepOrigen.Controls.Add(Me.txtDepImporte)
        Me.pnlDepOrigen.Controls.Add(Me.btnDepBuscarCheques)
        Me.pnlDepOrigen.Controls.Add(Me.dgvDepCheques)
        Me.pnlDepOrigen.Controls.Add(Me.lblDepSaldoCtaOrigen)
        Me.pnlDepOrigen.Controls.Add(Me.lklDepBilletes)
        Me.pnlDepOrigen.Controls.Add(Me.cbxDepCuentaOrigen)
        Me.pnlDepOrigen.Controls.Add(Me.rbtDepEfectivo)
        Me.pnlDepOrigen.Controls.Add(Me.rbtDepCheques)
        Me.pnlDepOrigen.Location = New System.Drawing.Point(15, 33)
        Me.pnlDepOrigen.Name = "pnlDepOrigen"
        Me.pnlDepOrigen.Size = New System.Drawing.Size(489, 155)
        Me.pnlDepOrigen.TabIndex = 0
        '
        'txtBuscarCheques
        '
        Me.txtBuscarCheques.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBuscarCheques.Location = New System.Drawing.Point(187, 45)
        Me.txtBuscarCheques.Name = "txtBuscarCheques"
        Me.txtBuscarCheques.Size = New System.Drawing.Size(116, 22)
        Me.txtBuscarCheques.TabIndex = 45
        Me.txtBuscarCheques.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtBuscarCheques, "Ingresar el numero de cheque a buscar")
        '
        'txtDepImporte
        '
        Me.txtDepImporte.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDepImporte.Location = New System.Drawing.Point(91, 16)
        Me.txtDepImporte.Name = "txtDepImporte"
        Me.txtDepImporte.Size = New System.Drawing.Size(80, 22)
        Me.txtDepImporte.TabIndex = 44
        Me.txtDepImporte.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnDepBuscarCheques
        '
        Me.btnDepBuscarCheques.Image = CType(resources.GetObject("btnDepBuscarCheques.Image"), System.Drawing.Image)
        Me.btnDepBuscarCheques.Location = New System.Drawing.Point(155, 43)
        Me.btnDepBuscarCheques.Name = "btnDepBuscarCheques"
        Me.btnDepBuscarCheques.Size = New System.Drawing.Size(26, 26)
        Me.btnDepBuscarCheques.TabIndex = 42
        Me.ToolTip1.SetToolTip(Me.btnDepBuscarCheques, "Buscar cheques de terceros")
        Me.btnDepBuscarCheques.UseVisualStyleBackColor = True
        '
        'dgvDepCheques
        '
        Me.dgvDepCheques.AllowUserToAddRows = False
        Me.dgvDepCheques.AllowUserToDeleteRows = False
        Me.dgvDepCheques.AllowUserToOrderColumns = True
        Me.dgvDepCheques.AllowUserToResizeRows = False
        Me.dgvDepCheques.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDepCheques.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvDepCheques.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.dgvDepCheques.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvDepCheques.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.detalleDataGridView, Me.comprobanteDataGridView, Me.colDepMonedaSimbolo, Me.importeDataGridView})
        Me.dgvDepCheques.ContextMenuStrip = Me.cmsCheques
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvDepCheques.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvDepCheques.Location = New System.Drawing.Point(17, 71)
        Me.dgvDepCheques.Name = "dgvDepCheques"
        Me.dgvDepCheques.ReadOnly = True
        Me.dgvDepCheques.RowHeadersVisible = False
        Me.dgvDepCheques.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDepCheques.Size = New System.Drawing.Size(457, 78)
        Me.dgvDepCheques.TabIndex = 43
        '
        'detalleDataGridView
        '
        Me.detalleDataGridView.DataPropertyName = "v_comprobante"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.detalleDataGridView.DefaultCellStyle = DataGridViewCellStyle2
        Me.detalleDataGridView.HeaderText = "Nro Cheque"
        Me.detalleDataGridView.Name = "detalleDataGridView"
        Me.detalleDataGridView.ReadOnly = True
        Me.detalleDataGridView.Width = 89
        '
        'comprobanteDataGridView
        '
        Me.comprobanteDataGridView.DataPropertyName = "v_banco"
        Me.comprobanteDataGridView.HeaderText = "Banco"
        Me.comprobanteDataGridView.Name = "comprobanteDataGridView"
        Me.comprobanteDataGridView.ReadOnly = True
        Me.comprobanteDataGridView.Width = 63
        '
        'colDepMonedaSimbolo
        '
        Me.colDepMonedaSimbolo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colDepMonedaSimbolo.DataPropertyName = "vMonedaSimbolo"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colDepMonedaSimbolo.DefaultCellStyle = DataGridViewCellStyle3
        Me.colDepMonedaSimbolo.HeaderText = ""
        Me.colDepMonedaSimbolo.Name = "colDepMonedaSimbolo"
        Me.colDepMonedaSimbolo.ReadOnly = True
        Me.colDepMonedaSimbolo.Width = 19
        '
        'importeDataGridView
        '
        Me.importeDataGridView.DataPropertyName = "v_importe"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.importeDataGridView.DefaultCellStyle = DataGridViewCellStyle4
        Me.importeDataGridView.HeaderText = "Importe"
        Me.importeDataGridView.Name = "importeDataGridView"
        Me.importeDataGridView.ReadOnly = True
        Me.importeDataGridView.Width = 67
        '
        'cmsCheques
        '
        Me.cmsCheques.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnQuitarCheque})
        Me.cmsCheques.Name = "ContextMenuStrip1"
        Me.cmsCheques.Size = New System.Drawing.Size(108, 26)
        '
        'btnQuitarCheque
        '
        Me.btnQuitarCheque.Image = CType(resources.GetObject("btnQuitarCheque.Image"), System.Drawing.Image)
        Me.btnQuitarCheque.Name = "btnQuitarCheque"
        Me.btnQuitarCheque.Size = New System.Drawing.Size(107, 22)
        Me.btnQuitarCheque.Text = "Quitar"
        '
        'lblDepSaldoCtaOrigen
        '
        Me.lblDepSaldoCtaOrigen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDepSaldoCtaOrigen.AutoSize = True
        Me.lblDepSaldoCtaOrigen.Location = New System.Drawing.Point(366, 20)
        Me.lblDepSaldoCtaOrigen.Name = "lblDepSaldoCtaOrigen"
        Me.lblDepSaldoCtaOrigen.Size = New System.Drawing.Size(37, 13)
        Me.lblDepSaldoCtaOrigen.TabIndex = 41
        Me.lblDepSaldoCtaOrigen.Text = "Saldo:"
        '
        'lklDepBilletes
        '
        Me.lklDepBilletes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lklDepBilletes.AutoSize = True
        Me.lklDepBilletes.LinkColor = System.Drawing.Color.LightSteelBlue
        Me.lklDepBilletes.Location = New System.Drawing.Point(309, 49)
        Me.lklDepBilletes.Name = "lklDepBilletes"
        Me.lklDepBilletes.Size = New System.Drawing.Size(40, 13)
        Me.lklDepBilletes.TabIndex = 39
        Me.lklDepBilletes.TabStop = True
        Me.lklDepBilletes.Text = "Billetes"
        '
        'cbxDepCuentaOrigen
        '
        Me.cbxDepCuentaOrigen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxDepCuentaOrigen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxDepCuentaOrigen.DropDownWidth = 250
        Me.cbxDepCuentaOrigen.FormattingEnabled = True
        Me.cbxDepCuentaOrigen.Location = New System.Drawing.Point(177, 17)
        Me.cbxDepCuentaOrigen.Name = "cbxDepCuentaOrigen"
        Me.cbxDepCuentaOrigen.Size = New System.Drawing.Size(172, 21)
        Me.cbxDepCuentaOrigen.TabIndex = 38
        '
        'rbtDepEfectivo
        '
        Me.rbtDepEfectivo.AutoSize = True
        Me.rbtDepEfectivo.Location = New System.Drawing.Point(22, 18)
        Me.rbtDepEfectivo.Name = "rbtDepEfectivo"
        Me.rbtDepEfectivo.Size = New System.Drawing.Size(67, 17)
        Me.rbtDepEfectivo.TabIndex = 9
        Me.rbtDepEfectivo.TabStop = True
        Me.rbtDepEfectivo.Text = "Efectivo:"
        Me.rbtDepEfectivo.UseVisualStyleBackColor = True
        '
        'rbtDepCheques
        '
        Me.rbtDepCheques.AutoSize = True
        Me.rbtDepCheques.Location = New System.Drawing.Point(22, 48)
        Me.rbtDepCheques.Name = "rbtDepCheques"
        Me.rbtDepCheques.Size = New System.Drawing.Size(127, 17)
        Me.rbtDepCheques.TabIndex = 9
        Me.rbtDepCheques.TabStop = True
        Me.rbtDepCheques.Text = "Cheques de Terceros"
        Me.rbtDepCheques.UseVisualStyleBackColor = True
        '
        'tbpExtraccion
        '
        Me.tbpExtraccion.Controls.Add(Me.btnVerSaldosCtaCteExt)
        Me.tbpExtraccion.Controls.Add(Me.lblExtOrigen)
        Me.tbpExtraccion.Controls.Add(Me.lblExtDestino)
        Me.tbpExtraccion.Controls.Add(Me.pnlExtDestino)
        Me.tbpExtraccion.Controls.Add(Me.pnlExtOrigen)
        Me.tbpExtraccion.Location = New System.Drawing.Point(4, 22)
        Me.tbpExtraccion.Name = "tbpExtraccion"
        Me.tbpExtraccion.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpExtraccion.Size = New System.Drawing.Size(504, 255)
        Me.tbpExtraccion.TabIndex = 1
        Me.tbpExtraccion.Tag = "EXTRACCION"
        Me.tbpExtraccion.Text = "Extracción"
        Me.tbpExtraccion.UseVisualStyleBackColor = True
        '
        'btnVerSaldosCtaCteExt
        '
        Me.btnVerSaldosCtaCteExt.Image = CType(resources.GetObject("btnVerSaldosCtaCteExt.Image"), System.Drawing.Image)
        Me.btnVerSaldosCtaCteExt.Location = New System.Drawing.Point(470, 4)
        Me.btnVerSaldosCtaCteExt.Name = "btnVerSaldosCtaCteExt"
        Me.btnVerSaldosCtaCteExt.Size = New System.Drawing.Size(26, 26)
        Me.btnVerSaldosCtaCteExt.TabIndex = 48
        Me.ToolTip1.SetToolTip(Me.btnVerSaldosCtaCteExt, "Ver Saldos Cta Cte")
        Me.btnVerSaldosCtaCteExt.UseVisualStyleBackColor = True
        '
        'lblExtOrigen
        '
        Me.lblExtOrigen.AutoSize = True
        Me.lblExtOrigen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblExtOrigen.Location = New System.Drawing.Point(29, 26)
        Me.lblExtOrigen.Name = "lblExtOrigen"
        Me.lblExtOrigen.Size = New System.Drawing.Size(38, 13)
        Me.lblExtOrigen.TabIndex = 12
        Me.lblExtOrigen.Text = "Origen"
        '
        'lblExtDestino
        '
        Me.lblExtDestino.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblExtDestino.AutoSize = True
        Me.lblExtDestino.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblExtDestino.Location = New System.Drawing.Point(29, 190)
        Me.lblExtDestino.Name = "lblExtDestino"
        Me.lblExtDestino.Size = New System.Drawing.Size(43, 13)
        Me.lblExtDestino.TabIndex = 13
        Me.lblExtDestino.Text = "Destino"
        '
        'pnlExtDestino
        '
        Me.pnlExtDestino.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlExtDestino.Controls.Add(Me.lklExtBilletes)
        Me.pnlExtDestino.Controls.Add(Me.cbxExtCuentaDestino)
        Me.pnlExtDestino.Controls.Add(Me.lblExtEfectivoDestino)
        Me.pnlExtDestino.Location = New System.Drawing.Point(15, 197)
        Me.pnlExtDestino.Name = "pnlExtDestino"
        Me.pnlExtDestino.Size = New System.Drawing.Size(489, 53)
        Me.pnlExtDestino.TabIndex = 11
        '
        'lklExtBilletes
        '
        Me.lklExtBilletes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lklExtBilletes.AutoSize = True
        Me.lklExtBilletes.LinkColor = System.Drawing.Color.LightSteelBlue
        Me.lklExtBilletes.Location = New System.Drawing.Point(309, 38)
        Me.lklExtBilletes.Name = "lklExtBilletes"
        Me.lklExtBilletes.Size = New System.Drawing.Size(40, 13)
        Me.lklExtBilletes.TabIndex = 40
        Me.lklExtBilletes.TabStop = True
        Me.lklExtBilletes.Text = "Billetes"
        '
        'cbxExtCuentaDestino
        '
        Me.cbxExtCuentaDestino.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxExtCuentaDestino.DropDownWidth = 450
        Me.cbxExtCuentaDestino.FormattingEnabled = True
        Me.cbxExtCuentaDestino.Location = New System.Drawing.Point(91, 14)
        Me.cbxExtCuentaDestino.Name = "cbxExtCuentaDestino"
        Me.cbxExtCuentaDestino.Size = New System.Drawing.Size(258, 21)
        Me.cbxExtCuentaDestino.TabIndex = 4
        '
        'lblExtEfectivoDestino
        '
        Me.lblExtEfectivoDestino.AutoSize = True
        Me.lblExtEfectivoDestino.Location = New System.Drawing.Point(36, 17)
        Me.lblExtEfectivoDestino.Name = "lblExtEfectivoDestino"
        Me.lblExtEfectivoDestino.Size = New System.Drawing.Size(49, 13)
        Me.lblExtEfectivoDestino.TabIndex = 5
        Me.lblExtEfectivoDestino.Text = "Efectivo:"
        '
        'pnlExtOrigen
        '
        Me.pnlExtOrigen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlExtOrigen.Controls.Add(Me.btnExtCargarCheque)
        Me.pnlExtOrigen.Controls.Add(Me.dgvExtCheques)
        Me.pnlExtOrigen.Controls.Add(Me.txtExtImporte)
        Me.pnlExtOrigen.Controls.Add(Me.lblExtSaldoBancoCuentaOrigen)
        Me.pnlExtOrigen.Controls.Add(Me.cbxExtBancoCuentaOrigen)
        Me.pnlExtOrigen.Controls.Add(Me.chkExtDescubierto)
        Me.pnlExtOrigen.Controls.Add(Me.rbtExtBancoCuentaOrigen)
        Me.pnlExtOrigen.Controls.Add(Me.rbtExtChequePropio)
        Me.pnlExtOrigen.Location = New System.Drawing.Point(15, 33)
        Me.pnlExtOrigen.Name = "pnlExtOrigen"
        Me.pnlExtOrigen.Size = New System.Drawing.Size(489, 155)
        Me.pnlExtOrigen.TabIndex = 10
        '
        'btnExtCargarCheque
        '
        Me.btnExtCargarCheque.Image = CType(resources.GetObject("btnExtCargarCheque.Image"), System.Drawing.Image)
        Me.btnExtCargarCheque.Location = New System.Drawing.Point(133, 43)
        Me.btnExtCargarCheque.Name = "btnExtCargarCheque"
        Me.btnExtCargarCheque.Size = New System.Drawing.Size(26, 26)
        Me.btnExtCargarCheque.TabIndex = 47
        Me.ToolTip1.SetToolTip(Me.btnExtCargarCheque, "Cargar cheque propio")
        Me.btnExtCargarCheque.UseVisualStyleBackColor = True
        '
        'dgvExtCheques
        '
        Me.dgvExtCheques.AllowUserToAddRows = False
        Me.dgvExtCheques.AllowUserToDeleteRows = False
        Me.dgvExtCheques.AllowUserToOrderColumns = True
        Me.dgvExtCheques.AllowUserToResizeRows = False
        Me.dgvExtCheques.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvExtCheques.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvExtCheques.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.dgvExtCheques.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvExtCheques.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.colExtMoneda, Me.DataGridViewTextBoxColumn3})
        Me.dgvExtCheques.ContextMenuStrip = Me.cmsCheques
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvExtCheques.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvExtCheques.Location = New System.Drawing.Point(17, 71)
        Me.dgvExtCheques.Name = "dgvExtCheques"
        Me.dgvExtCheques.ReadOnly = True
        Me.dgvExtCheques.RowHeadersVisible = False
        Me.dgvExtCheques.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvExtCheques.Size = New System.Drawing.Size(457, 78)
        Me.dgvExtCheques.TabIndex = 46
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "v_comprobante"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn1.HeaderText = "Nro Cheque"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 89
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "v_banco"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Banco"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 63
        '
        'colExtMoneda
        '
        Me.colExtMoneda.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colExtMoneda.DataPropertyName = "vMonedaSimbolo"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colExtMoneda.DefaultCellStyle = DataGridViewCellStyle7
        Me.colExtMoneda.HeaderText = ""
        Me.colExtMoneda.Name = "colExtMoneda"
        Me.colExtMoneda.ReadOnly = True
        Me.colExtMoneda.Width = 19
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "v_importe"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "N2"
        DataGridViewCellStyle8.NullValue = Nothing
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewTextBoxColumn3.HeaderText = "Importe"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 67
        '
        'txtExtImporte
        '
        Me.txtExtImporte.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExtImporte.Location = New System.Drawing.Point(91, 16)
        Me.txtExtImporte.Name = "txtExtImporte"
        Me.txtExtImporte.Size = New System.Drawing.Size(80, 22)
        Me.txtExtImporte.TabIndex = 44
        Me.txtExtImporte.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblExtSaldoBancoCuentaOrigen
        '
        Me.lblExtSaldoBancoCuentaOrigen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblExtSaldoBancoCuentaOrigen.AutoSize = True
        Me.lblExtSaldoBancoCuentaOrigen.Location = New System.Drawing.Point(361, 22)
        Me.lblExtSaldoBancoCuentaOrigen.Name = "lblExtSaldoBancoCuentaOrigen"
        Me.lblExtSaldoBancoCuentaOrigen.Size = New System.Drawing.Size(37, 13)
        Me.lblExtSaldoBancoCuentaOrigen.TabIndex = 41
        Me.lblExtSaldoBancoCuentaOrigen.Text = "Saldo:"
        '
        'cbxExtBancoCuentaOrigen
        '
        Me.cbxExtBancoCuentaOrigen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxExtBancoCuentaOrigen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxExtBancoCuentaOrigen.DropDownWidth = 250
        Me.cbxExtBancoCuentaOrigen.FormattingEnabled = True
        Me.cbxExtBancoCuentaOrigen.Location = New System.Drawing.Point(177, 17)
        Me.cbxExtBancoCuentaOrigen.Name = "cbxExtBancoCuentaOrigen"
        Me.cbxExtBancoCuentaOrigen.Size = New System.Drawing.Size(172, 21)
        Me.cbxExtBancoCuentaOrigen.TabIndex = 38
        '
        'chkExtDescubierto
        '
        Me.chkExtDescubierto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkExtDescubierto.AutoSize = True
        Me.chkExtDescubierto.Location = New System.Drawing.Point(177, 49)
        Me.chkExtDescubierto.Name = "chkExtDescubierto"
        Me.chkExtDescubierto.Size = New System.Drawing.Size(83, 17)
        Me.chkExtDescubierto.TabIndex = 40
        Me.chkExtDescubierto.Text = "Descubierto"
        Me.chkExtDescubierto.UseVisualStyleBackColor = True
        '
        'rbtExtBancoCuentaOrigen
        '
        Me.rbtExtBancoCuentaOrigen.AutoSize = True
        Me.rbtExtBancoCuentaOrigen.Location = New System.Drawing.Point(22, 18)
        Me.rbtExtBancoCuentaOrigen.Name = "rbtExtBancoCuentaOrigen"
        Me.rbtExtBancoCuentaOrigen.Size = New System.Drawing.Size(62, 17)
        Me.rbtExtBancoCuentaOrigen.TabIndex = 9
        Me.rbtExtBancoCuentaOrigen.TabStop = True
        Me.rbtExtBancoCuentaOrigen.Text = "Cuenta:"
        Me.rbtExtBancoCuentaOrigen.UseVisualStyleBackColor = True
        '
        'rbtExtChequePropio
        '
        Me.rbtExtChequePropio.AutoSize = True
        Me.rbtExtChequePropio.Location = New System.Drawing.Point(22, 48)
        Me.rbtExtChequePropio.Name = "rbtExtChequePropio"
        Me.rbtExtChequePropio.Size = New System.Drawing.Size(105, 17)
        Me.rbtExtChequePropio.TabIndex = 9
        Me.rbtExtChequePropio.TabStop = True
        Me.rbtExtChequePropio.Text = "Cheques Propios"
        Me.rbtExtChequePropio.UseVisualStyleBackColor = True
        '
        'tbpTransferencia
        '
        Me.tbpTransferencia.Controls.Add(Me.btnVerSaldosCtaCteTrans)
        Me.tbpTransferencia.Controls.Add(Me.lblTranOrigen)
        Me.tbpTransferencia.Controls.Add(Me.lblTranDestino)
        Me.tbpTransferencia.Controls.Add(Me.pnlTranDestino)
        Me.tbpTransferencia.Controls.Add(Me.pnlTranOrigen)
        Me.tbpTransferencia.Location = New System.Drawing.Point(4, 22)
        Me.tbpTransferencia.Name = "tbpTransferencia"
        Me.tbpTransferencia.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpTransferencia.Size = New System.Drawing.Size(504, 255)
        Me.tbpTransferencia.TabIndex = 2
        Me.tbpTransferencia.Tag = "TRANSFERENCIA"
        Me.tbpTransferencia.Text = "Transferencia"
        Me.tbpTransferencia.UseVisualStyleBackColor = True
        '
        'btnVerSaldosCtaCteTrans
        '
        Me.btnVerSaldosCtaCteTrans.Image = CType(resources.GetObject("btnVerSaldosCtaCteTrans.Image"), System.Drawing.Image)
        Me.btnVerSaldosCtaCteTrans.Location = New System.Drawing.Point(470, 4)
        Me.btnVerSaldosCtaCteTrans.Name = "btnVerSaldosCtaCteTrans"
        Me.btnVerSaldosCtaCteTrans.Size = New System.Drawing.Size(26, 26)
        Me.btnVerSaldosCtaCteTrans.TabIndex = 49
        Me.ToolTip1.SetToolTip(Me.btnVerSaldosCtaCteTrans, "Ver Saldos Cta Cte")
        Me.btnVerSaldosCtaCteTrans.UseVisualStyleBackColor = True
        '
        'lblTranOrigen
        '
        Me.lblTranOrigen.AutoSize = True
        Me.lblTranOrigen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTranOrigen.Location = New System.Drawing.Point(29, 33)
        Me.lblTranOrigen.Name = "lblTranOrigen"
        Me.lblTranOrigen.Size = New System.Drawing.Size(38, 13)
        Me.lblTranOrigen.TabIndex = 16
        Me.lblTranOrigen.Text = "Origen"
        '
        'lblTranDestino
        '
        Me.lblTranDestino.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTranDestino.AutoSize = True
        Me.lblTranDestino.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTranDestino.Location = New System.Drawing.Point(29, 187)
        Me.lblTranDestino.Name = "lblTranDestino"
        Me.lblTranDestino.Size = New System.Drawing.Size(43, 13)
        Me.lblTranDestino.TabIndex = 17
        Me.lblTranDestino.Text = "Destino"
        '
        'pnlTranDestino
        '
        Me.pnlTranDestino.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTranDestino.Controls.Add(Me.lblTranSaldoBancoCuentaDestino)
        Me.pnlTranDestino.Controls.Add(Me.cbxTranBancoCuentaDestino)
        Me.pnlTranDestino.Controls.Add(Me.lblTranBancoCuentaDestino)
        Me.pnlTranDestino.Location = New System.Drawing.Point(15, 192)
        Me.pnlTranDestino.Name = "pnlTranDestino"
        Me.pnlTranDestino.Size = New System.Drawing.Size(489, 58)
        Me.pnlTranDestino.TabIndex = 15
        '
        'lblTranSaldoBancoCuentaDestino
        '
        Me.lblTranSaldoBancoCuentaDestino.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTranSaldoBancoCuentaDestino.AutoSize = True
        Me.lblTranSaldoBancoCuentaDestino.Location = New System.Drawing.Point(361, 18)
        Me.lblTranSaldoBancoCuentaDestino.Name = "lblTranSaldoBancoCuentaDestino"
        Me.lblTranSaldoBancoCuentaDestino.Size = New System.Drawing.Size(37, 13)
        Me.lblTranSaldoBancoCuentaDestino.TabIndex = 6
        Me.lblTranSaldoBancoCuentaDestino.Text = "Saldo:"
        '
        'cbxTranBancoCuentaDestino
        '
        Me.cbxTranBancoCuentaDestino.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxTranBancoCuentaDestino.DropDownWidth = 450
        Me.cbxTranBancoCuentaDestino.FormattingEnabled = True
        Me.cbxTranBancoCuentaDestino.Location = New System.Drawing.Point(91, 14)
        Me.cbxTranBancoCuentaDestino.Name = "cbxTranBancoCuentaDestino"
        Me.cbxTranBancoCuentaDestino.Size = New System.Drawing.Size(258, 21)
        Me.cbxTranBancoCuentaDestino.TabIndex = 4
        '
        'lblTranBancoCuentaDestino
        '
        Me.lblTranBancoCuentaDestino.AutoSize = True
        Me.lblTranBancoCuentaDestino.Location = New System.Drawing.Point(38, 17)
        Me.lblTranBancoCuentaDestino.Name = "lblTranBancoCuentaDestino"
        Me.lblTranBancoCuentaDestino.Size = New System.Drawing.Size(44, 13)
        Me.lblTranBancoCuentaDestino.TabIndex = 5
        Me.lblTranBancoCuentaDestino.Text = "Cuenta:"
        '
        'pnlTranOrigen
        '
        Me.pnlTranOrigen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTranOrigen.Controls.Add(Me.lblTranBancoCuentaOrigen)
        Me.pnlTranOrigen.Controls.Add(Me.txtTranImporte)
        Me.pnlTranOrigen.Controls.Add(Me.chkTranFechaDiferida)
        Me.pnlTranOrigen.Controls.Add(Me.lblTranSaldoBancoCuentaOrigen)
        Me.pnlTranOrigen.Controls.Add(Me.dtpTranFechaDiferida)
        Me.pnlTranOrigen.Controls.Add(Me.cbxTranBancoCuentaOrigen)
        Me.pnlTranOrigen.Controls.Add(Me.chkTranDescubierto)
        Me.pnlTranOrigen.Location = New System.Drawing.Point(15, 33)
        Me.pnlTranOrigen.Name = "pnlTranOrigen"
        Me.pnlTranOrigen.Size = New System.Drawing.Size(489, 145)
        Me.pnlTranOrigen.TabIndex = 14
        '
        'lblTranBancoCuentaOrigen
        '
        Me.lblTranBancoCuentaOrigen.AutoSize = True
        Me.lblTranBancoCuentaOrigen.Location = New System.Drawing.Point(38, 20)
        Me.lblTranBancoCuentaOrigen.Name = "lblTranBancoCuentaOrigen"
        Me.lblTranBancoCuentaOrigen.Size = New System.Drawing.Size(44, 13)
        Me.lblTranBancoCuentaOrigen.TabIndex = 7
        Me.lblTranBancoCuentaOrigen.Text = "Cuenta:"
        '
        'txtTranImporte
        '
        Me.txtTranImporte.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTranImporte.Location = New System.Drawing.Point(91, 16)
        Me.txtTranImporte.Name = "txtTranImporte"
        Me.txtTranImporte.Size = New System.Drawing.Size(80, 22)
        Me.txtTranImporte.TabIndex = 44
        Me.txtTranImporte.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkTranFechaDiferida
        '
        Me.chkTranFechaDiferida.AutoSize = True
        Me.chkTranFechaDiferida.Location = New System.Drawing.Point(73, 76)
        Me.chkTranFechaDiferida.Name = "chkTranFechaDiferida"
        Me.chkTranFechaDiferida.Size = New System.Drawing.Size(98, 17)
        Me.chkTranFechaDiferida.TabIndex = 2
        Me.chkTranFechaDiferida.Text = "Fecha Diferida:"
        Me.chkTranFechaDiferida.UseVisualStyleBackColor = True
        '
        'lblTranSaldoBancoCuentaOrigen
        '
        Me.lblTranSaldoBancoCuentaOrigen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTranSaldoBancoCuentaOrigen.AutoSize = True
        Me.lblTranSaldoBancoCuentaOrigen.Location = New System.Drawing.Point(361, 22)
        Me.lblTranSaldoBancoCuentaOrigen.Name = "lblTranSaldoBancoCuentaOrigen"
        Me.lblTranSaldoBancoCuentaOrigen.Size = New System.Drawing.Size(37, 13)
        Me.lblTranSaldoBancoCuentaOrigen.TabIndex = 41
        Me.lblTranSaldoBancoCuentaOrigen.Text = "Saldo:"
        '
        'dtpTranFechaDiferida
        '
        Me.dtpTranFechaDiferida.CustomFormat = ""
        Me.dtpTranFechaDiferida.Enabled = False
        Me.dtpTranFechaDiferida.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpTranFechaDiferida.Location = New System.Drawing.Point(177, 73)
        Me.dtpTranFechaDiferida.Name = "dtpTranFechaDiferida"
        Me.dtpTranFechaDiferida.Size = New System.Drawing.Size(131, 20)
        Me.dtpTranFechaDiferida.TabIndex = 3
        '
        'cbxTranBancoCuentaOrigen
        '
        Me.cbxTranBancoCuentaOrigen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxTranBancoCuentaOrigen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxTranBancoCuentaOrigen.DropDownWidth = 250
        Me.cbxTranBancoCuentaOrigen.FormattingEnabled = True
        Me.cbxTranBancoCuentaOrigen.Location = New System.Drawing.Point(177, 17)
        Me.cbxTranBancoCuentaOrigen.Name = "cbxTranBancoCuentaOrigen"
        Me.cbxTranBancoCuentaOrigen.Size = New System.Drawing.Size(172, 21)
        Me.cbxTranBancoCuentaOrigen.TabIndex = 38
        '
        'chkTranDescubierto
        '
        Me.chkTranDescubierto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkTranDescubierto.AutoSize = True
        Me.chkTranDescubierto.Location = New System.Drawing.Point(177, 47)
        Me.chkTranDescubierto.Name = "chkTranDescubierto"
        Me.chkTranDescubierto.Size = New System.Drawing.Size(83, 17)
        Me.chkTranDescubierto.TabIndex = 40
        Me.chkTranDescubierto.Text = "Descubierto"
        Me.chkTranDescubierto.UseVisualStyleBackColor = True
        '
        'tbpCobro
        '
        Me.tbpCobro.Controls.Add(Me.lblCobOrigen)
        Me.tbpCobro.Controls.Add(Me.lblCobDestino)
        Me.tbpCobro.Controls.Add(Me.pnlCobDestino)
        Me.tbpCobro.Controls.Add(Me.pnlCobOrigen)
        Me.tbpCobro.Location = New System.Drawing.Point(4, 22)
        Me.tbpCobro.Name = "tbpCobro"
        Me.tbpCobro.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpCobro.Size = New System.Drawing.Size(504, 255)
        Me.tbpCobro.TabIndex = 3
        Me.tbpCobro.Tag = "COBRO"
        Me.tbpCobro.Text = "Cobro"
        Me.tbpCobro.UseVisualStyleBackColor = True
        '
        'lblCobOrigen
        '
        Me.lblCobOrigen.AutoSize = True
        Me.lblCobOrigen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCobOrigen.Location = New System.Drawing.Point(29, 17)
        Me.lblCobOrigen.Name = "lblCobOrigen"
        Me.lblCobOrigen.Size = New System.Drawing.Size(38, 13)
        Me.lblCobOrigen.TabIndex = 16
        Me.lblCobOrigen.Text = "Origen"
        '
        'lblCobDestino
        '
        Me.lblCobDestino.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCobDestino.AutoSize = True
        Me.lblCobDestino.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCobDestino.Location = New System.Drawing.Point(29, 183)
        Me.lblCobDestino.Name = "lblCobDestino"
        Me.lblCobDestino.Size = New System.Drawing.Size(43, 13)
        Me.lblCobDestino.TabIndex = 17
        Me.lblCobDestino.Text = "Destino"
        '
        'pnlCobDestino
        '
        Me.pnlCobDestino.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCobDestino.Controls.Add(Me.chkCobroMantenerColor)
        Me.pnlCobDestino.Controls.Add(Me.lklCobBilletes)
        Me.pnlCobDestino.Controls.Add(Me.cbxCobCuentaDestino)
        Me.pnlCobDestino.Controls.Add(Me.cbx)
        Me.pnlCobDestino.Location = New System.Drawing.Point(15, 188)
        Me.pnlCobDestino.Name = "pnlCobDestino"
        Me.pnlCobDestino.Size = New System.Drawing.Size(474, 53)
        Me.pnlCobDestino.TabIndex = 15
        '
        'chkCobroMantenerColor
        '
        Me.chkCobroMantenerColor.AutoSize = True
        Me.chkCobroMantenerColor.Location = New System.Drawing.Point(371, 14)
        Me.chkCobroMantenerColor.Name = "chkCobroMantenerColor"
        Me.chkCobroMantenerColor.Size = New System.Drawing.Size(100, 30)
        Me.chkCobroMantenerColor.TabIndex = 41
        Me.chkCobroMantenerColor.Text = "Mantener como" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "se registro?"
        Me.ToolTip1.SetToolTip(Me.chkCobroMantenerColor, resources.GetString("chkCobroMantenerColor.ToolTip"))
        Me.chkCobroMantenerColor.UseVisualStyleBackColor = True
        '
        'lklCobBilletes
        '
        Me.lklCobBilletes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lklCobBilletes.AutoSize = True
        Me.lklCobBilletes.LinkColor = System.Drawing.Color.LightSteelBlue
        Me.lklCobBilletes.Location = New System.Drawing.Point(294, 38)
        Me.lklCobBilletes.Name = "lklCobBilletes"
        Me.lklCobBilletes.Size = New System.Drawing.Size(40, 13)
        Me.lklCobBilletes.TabIndex = 40
        Me.lklCobBilletes.TabStop = True
        Me.lklCobBilletes.Text = "Billetes"
        '
        'cbxCobCuentaDestino
        '
        Me.cbxCobCuentaDestino.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxCobCuentaDestino.DropDownWidth = 450
        Me.cbxCobCuentaDestino.FormattingEnabled = True
        Me.cbxCobCuentaDestino.Location = New System.Drawing.Point(91, 14)
        Me.cbxCobCuentaDestino.Name = "cbxCobCuentaDestino"
        Me.cbxCobCuentaDestino.Size = New System.Drawing.Size(258, 21)
        Me.cbxCobCuentaDestino.TabIndex = 4
        '
        'cbx
        '
        Me.cbx.AutoSize = True
        Me.cbx.Location = New System.Drawing.Point(36, 17)
        Me.cbx.Name = "cbx"
        Me.cbx.Size = New System.Drawing.Size(49, 13)
        Me.cbx.TabIndex = 5
        Me.cbx.Text = "Efectivo:"
        '
        'pnlCobOrigen
        '
        Me.pnlCobOrigen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCobOrigen.Controls.Add(Me.txtCobBuscarCheques)
        Me.pnlCobOrigen.Controls.Add(Me.btnCobBuscarCheques)
        Me.pnlCobOrigen.Controls.Add(Me.dgvCobCheques)
        Me.pnlCobOrigen.Controls.Add(Me.lblCobChequesOrigen)
        Me.pnlCobOrigen.Location = New System.Drawing.Point(15, 24)
        Me.pnlCobOrigen.Name = "pnlCobOrigen"
        Me.pnlCobOrigen.Size = New System.Drawing.Size(474, 156)
        Me.pnlCobOrigen.TabIndex = 14
        '
        'txtCobBuscarCheques
        '
        Me.txtCobBuscarCheques.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCobBuscarCheques.Location = New System.Drawing.Point(169, 14)
        Me.txtCobBuscarCheques.Name = "txtCobBuscarCheques"
        Me.txtCobBuscarCheques.Size = New System.Drawing.Size(116, 22)
        Me.txtCobBuscarCheques.TabIndex = 48
        Me.txtCobBuscarCheques.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCobBuscarCheques, "Ingresar el numero de cheque a buscar")
        '
        'btnCobBuscarCheques
        '
        Me.btnCobBuscarCheques.Image = CType(resources.GetObject("btnCobBuscarCheques.Image"), System.Drawing.Image)
        Me.btnCobBuscarCheques.Location = New System.Drawing.Point(137, 13)
        Me.btnCobBuscarCheques.Name = "btnCobBuscarCheques"
        Me.btnCobBuscarCheques.Size = New System.Drawing.Size(26, 23)
        Me.btnCobBuscarCheques.TabIndex = 47
        Me.ToolTip1.SetToolTip(Me.btnCobBuscarCheques, "Buscar cheques de terceros")
        Me.btnCobBuscarCheques.UseVisualStyleBackColor = True
        '
        'dgvCobCheques
        '
        Me.dgvCobCheques.AllowUserToAddRows = False
        Me.dgvCobCheques.AllowUserToDeleteRows = False
        Me.dgvCobCheques.AllowUserToOrderColumns = True
        Me.dgvCobCheques.AllowUserToResizeRows = False
        Me.dgvCobCheques.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvCobCheques.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvCobCheques.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.dgvCobCheques.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvCobCheques.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.colCobMonedaSimbolo, Me.DataGridViewTextBoxColumn6})
        Me.dgvCobCheques.ContextMenuStrip = Me.cmsCheques
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvCobCheques.DefaultCellStyle = DataGridViewCellStyle9
        Me.dgvCobCheques.Location = New System.Drawing.Point(17, 40)
        Me.dgvCobCheques.Name = "dgvCobCheques"
        Me.dgvCobCheques.ReadOnly = True
        Me.dgvCobCheques.RowHeadersVisible = False
        Me.dgvCobCheques.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCobCheques.Size = New System.Drawing.Size(442, 109)
        Me.dgvCobCheques.TabIndex = 46
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "v_comprobante"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewTextBoxColumn4.HeaderText = "Nro Cheque"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 89
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "v_banco"
        Me.DataGridViewTextBoxColumn5.HeaderText = "Banco"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Width = 63
        '
        'colCobMonedaSimbolo
        '
        Me.colCobMonedaSimbolo.DataPropertyName = "vMonedaSimbolo"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colCobMonedaSimbolo.DefaultCellStyle = DataGridViewCellStyle11
        Me.colCobMonedaSimbolo.HeaderText = ""
        Me.colCobMonedaSimbolo.Name = "colCobMonedaSimbolo"
        Me.colCobMonedaSimbolo.ReadOnly = True
        Me.colCobMonedaSimbolo.Width = 19
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "v_importe"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.Format = "N2"
        DataGridViewCellStyle12.NullValue = Nothing
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridViewTextBoxColumn6.HeaderText = "Importe"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Width = 67
        '
        'lblCobChequesOrigen
        '
        Me.lblCobChequesOrigen.AutoSize = True
        Me.lblCobChequesOrigen.Location = New System.Drawing.Point(19, 19)
        Me.lblCobChequesOrigen.Name = "lblCobChequesOrigen"
        Me.lblCobChequesOrigen.Size = New System.Drawing.Size(112, 13)
        Me.lblCobChequesOrigen.TabIndex = 5
        Me.lblCobChequesOrigen.Text = "Cheques de Terceros:"
        '
        'tbpTransfARendir
        '
        Me.tbpTransfARendir.Controls.Add(Me.Panel1)
        Me.tbpTransfARendir.Location = New System.Drawing.Point(4, 22)
        Me.tbpTransfARendir.Name = "tbpTransfARendir"
        Me.tbpTransfARendir.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpTransfARendir.Size = New System.Drawing.Size(504, 255)
        Me.tbpTransfARendir.TabIndex = 4
        Me.tbpTransfARendir.Tag = "TRANSFERENCIA A RENDIR"
        Me.tbpTransfARendir.Text = "Transf. A Rendir"
        Me.tbpTransfARendir.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.txtBuscarTransfARendir)
        Me.Panel1.Controls.Add(Me.btnBuscarTransfARendir)
        Me.Panel1.Controls.Add(Me.dgvTransfARendir)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Location = New System.Drawing.Point(15, 18)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(474, 218)
        Me.Panel1.TabIndex = 15
        '
        'txtBuscarTransfARendir
        '
        Me.txtBuscarTransfARendir.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBuscarTransfARendir.Location = New System.Drawing.Point(169, 14)
        Me.txtBuscarTransfARendir.Name = "txtBuscarTransfARendir"
        Me.txtBuscarTransfARendir.Size = New System.Drawing.Size(116, 22)
        Me.txtBuscarTransfARendir.TabIndex = 48
        Me.txtBuscarTransfARendir.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtBuscarTransfARendir, "Ingresar el numero de la Transf. a Rendir")
        '
        'btnBuscarTransfARendir
        '
        Me.btnBuscarTransfARendir.Image = CType(resources.GetObject("btnBuscarTransfARendir.Image"), System.Drawing.Image)
        Me.btnBuscarTransfARendir.Location = New System.Drawing.Point(137, 13)
        Me.btnBuscarTransfARendir.Name = "btnBuscarTransfARendir"
        Me.btnBuscarTransfARendir.Size = New System.Drawing.Size(26, 23)
        Me.btnBuscarTransfARendir.TabIndex = 47
        Me.ToolTip1.SetToolTip(Me.btnBuscarTransfARendir, "Buscar Transf. a Rendir")
        Me.btnBuscarTransfARendir.UseVisualStyleBackColor = True
        '
        'dgvTransfARendir
        '
        Me.dgvTransfARendir.AllowUserToAddRows = False
        Me.dgvTransfARendir.AllowUserToDeleteRows = False
        Me.dgvTransfARendir.AllowUserToOrderColumns = True
        Me.dgvTransfARendir.AllowUserToResizeRows = False
        Me.dgvTransfARendir.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvTransfARendir.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvTransfARendir.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.dgvTransfARendir.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvTransfARendir.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colNroReferencia, Me.colImporte, Me.colCuentaDestino})
        Me.dgvTransfARendir.ContextMenuStrip = Me.cmsCheques
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvTransfARendir.DefaultCellStyle = DataGridViewCellStyle14
        Me.dgvTransfARendir.Location = New System.Drawing.Point(17, 40)
        Me.dgvTransfARendir.Name = "dgvTransfARendir"
        Me.dgvTransfARendir.ReadOnly = True
        Me.dgvTransfARendir.RowHeadersVisible = False
        Me.dgvTransfARendir.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvTransfARendir.Size = New System.Drawing.Size(442, 171)
        Me.dgvTransfARendir.TabIndex = 46
        '
        'colNroReferencia
        '
        Me.colNroReferencia.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colNroReferencia.DataPropertyName = "vNroReferencia"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colNroReferencia.DefaultCellStyle = DataGridViewCellStyle15
        Me.colNroReferencia.HeaderText = "Nro Referencia"
        Me.colNroReferencia.Name = "colNroReferencia"
        Me.colNroReferencia.ReadOnly = True
        Me.colNroReferencia.Width = 104
        '
        'colImporte
        '
        Me.colImporte.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colImporte.DataPropertyName = "vImporte"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "N2"
        DataGridViewCellStyle13.NullValue = Nothing
        Me.colImporte.DefaultCellStyle = DataGridViewCellStyle13
        Me.colImporte.HeaderText = "Importe"
        Me.colImporte.Name = "colImporte"
        Me.colImporte.ReadOnly = True
        Me.colImporte.Width = 67
        '
        'colCuentaDestino
        '
        Me.colCuentaDestino.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colCuentaDestino.DataPropertyName = "vCuentaDestino"
        Me.colCuentaDestino.HeaderText = "Banco Destino"
        Me.colCuentaDestino.Name = "colCuentaDestino"
        Me.colCuentaDestino.ReadOnly = True
        Me.colCuentaDestino.Width = 102
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(118, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Transferencia a Rendir:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.cbxUsuRealiza)
        Me.GroupBox2.Controls.Add(Me.txtObservaciones)
        Me.GroupBox2.Controls.Add(Me.dtpFechaHora)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtNroReferencia)
        Me.GroupBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(512, 119)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Datos Operación"
        '
        'cbxUsuRealiza
        '
        Me.cbxUsuRealiza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxUsuRealiza.DropDownWidth = 250
        Me.cbxUsuRealiza.FormattingEnabled = True
        Me.cbxUsuRealiza.Location = New System.Drawing.Point(102, 47)
        Me.cbxUsuRealiza.Name = "cbxUsuRealiza"
        Me.cbxUsuRealiza.Size = New System.Drawing.Size(222, 21)
        Me.cbxUsuRealiza.TabIndex = 9
        '
        'txtObservaciones
        '
        Me.txtObservaciones.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtObservaciones.Location = New System.Drawing.Point(11, 85)
        Me.txtObservaciones.Multiline = True
        Me.txtObservaciones.Name = "txtObservaciones"
        Me.txtObservaciones.Size = New System.Drawing.Size(489, 24)
        Me.txtObservaciones.TabIndex = 4
        '
        'dtpFechaHora
        '
        Me.dtpFechaHora.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpFechaHora.CustomFormat = "dd/MM/yy HH:mm"
        Me.dtpFechaHora.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFechaHora.Location = New System.Drawing.Point(369, 20)
        Me.dtpFechaHora.Name = "dtpFechaHora"
        Me.dtpFechaHora.Size = New System.Drawing.Size(131, 20)
        Me.dtpFechaHora.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 69)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Observaciones:"
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(316, 23)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 13)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Fecha:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(44, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Realizó:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Nro Referencia:"
        '
        'txtNroReferencia
        '
        Me.txtNroReferencia.Location = New System.Drawing.Point(103, 20)
        Me.txtNroReferencia.MaxLength = 20
        Me.txtNroReferencia.Name = "txtNroReferencia"
        Me.txtNroReferencia.Size = New System.Drawing.Size(132, 20)
        Me.txtNroReferencia.TabIndex = 0
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.ForeColor = System.Drawing.Color.Black
        Me.btnCancelar.Location = New System.Drawing.Point(431, 440)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(89, 23)
        Me.btnCancelar.TabIndex = 8
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'btnAceptar
        '
        Me.btnAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAceptar.ForeColor = System.Drawing.Color.Black
        Me.btnAceptar.Location = New System.Drawing.Point(336, 440)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(89, 23)
        Me.btnAceptar.TabIndex = 7
        Me.btnAceptar.Text = "Guardar"
        Me.btnAceptar.UseVisualStyleBackColor = True
        '
        'lblImporteTotal
        '
        Me.lblImporteTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblImporteTotal.AutoSize = True
        Me.lblImporteTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImporteTotal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblImporteTotal.Location = New System.Drawing.Point(12, 440)
        Me.lblImporteTotal.Name = "lblImporteTotal"
        Me.lblImporteTotal.Size = New System.Drawing.Size(48, 16)
        Me.lblImporteTotal.TabIndex = 9
        Me.lblImporteTotal.Text = "Total:"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'FrmBancoOperaciones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(551, 475)
        Me.Controls.Add(Me.lblImporteTotal)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.tbcOperaciones)
        Me.Name = "FrmBancoOperaciones"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Operaciones Bancarias"
        Me.tbcOperaciones.ResumeLayout(False)
        Me.tbpDeposito.ResumeLayout(False)
        Me.tbpDeposito.PerformLayout()
        Me.pnlDepDestino.ResumeLayout(False)
        Me.pnlDepDestino.PerformLayout()
        Me.pnlDepOrigen.ResumeLayout(False)
        Me.pnlDepOrigen.PerformLayout()
        CType(Me.dgvDepCheques, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsCheques.ResumeLayout(False)
        Me.tbpExtraccion.ResumeLayout(False)
        Me.tbpExtraccion.PerformLayout()
        Me.pnlExtDestino.ResumeLayout(False)
        Me.pnlExtDestino.PerformLayout()
        Me.pnlExtOrigen.ResumeLayout(False)
        Me.pnlExtOrigen.PerformLayout()
        CType(Me.dgvExtCheques, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpTransferencia.ResumeLayout(False)
        Me.tbpTransferencia.PerformLayout()
        Me.pnlTranDestino.ResumeLayout(False)
        Me.pnlTranDestino.PerformLayout()
        Me.pnlTranOrigen.ResumeLayout(False)
        Me.pnlTranOrigen.PerformLayout()
        Me.tbpCobro.ResumeLayout(False)
        Me.tbpCobro.PerformLayout()
        Me.pnlCobDestino.ResumeLayout(False)
        Me.pnlCobDestino.PerformLayout()
        Me.pnlCobOrigen.ResumeLayout(False)
        Me.pnlCobOrigen.PerformLayout()
        CType(Me.dgvCobCheques, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpTransfARendir.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dgvTransfARendir, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
