<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBancoOperacion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmBancoOperacion))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.spcTodo = New System.Windows.Forms.SplitContainer()
        Me.lklBilletes = New System.Windows.Forms.LinkLabel()
        Me.lklChequeTercero = New System.Windows.Forms.LinkLabel()
        Me.lblChequePropio = New System.Windows.Forms.Label()
        Me.lklChequePropio = New System.Windows.Forms.LinkLabel()
        Me.lklOrigen = New System.Windows.Forms.LinkLabel()
        Me.txtSaldoOrigen = New System.Windows.Forms.TextBox()
        Me.txtImporte = New System.Windows.Forms.TextBox()
        Me.rbtCuentaOrigen = New System.Windows.Forms.RadioButton()
        Me.lblBancoCuentaOrigen = New System.Windows.Forms.Label()
        Me.lblImporte = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lklTransferencia = New System.Windows.Forms.LinkLabel()
        Me.lklExtraccion = New System.Windows.Forms.LinkLabel()
        Me.lklDeposito = New System.Windows.Forms.LinkLabel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cbxUsuRealiza = New System.Windows.Forms.ComboBox()
        Me.txtObservaciones = New System.Windows.Forms.TextBox()
        Me.chkFechaDiferida = New System.Windows.Forms.CheckBox()
        Me.dtpFechaDiferida = New System.Windows.Forms.DateTimePicker()
        Me.dtpFechaHora = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNroReferencia = New System.Windows.Forms.TextBox()
        Me.cbxCuentaOrigen = New System.Windows.Forms.ComboBox()
        Me.cbxBancoCuentaOrigen = New System.Windows.Forms.ComboBox()
        Me.chkDescubierto = New System.Windows.Forms.CheckBox()
        Me.spcAbajo = New System.Windows.Forms.SplitContainer()
        Me.rbtCheques = New System.Windows.Forms.RadioButton()
        Me.btnBuscarCheques = New System.Windows.Forms.Button()
        Me.dgvCheques = New System.Windows.Forms.DataGridView()
        Me.detalleDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.comprobanteDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.importeDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtSaldoDestino = New System.Windows.Forms.TextBox()
        Me.cbxCuentaDestino = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.lblCuentaDestino = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cbxBancoCuentaDestino = New System.Windows.Forms.ComboBox()
        Me.lblBancoCuentaDestino = New System.Windows.Forms.Label()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        CType(Me.spcTodo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcTodo.Panel1.SuspendLayout()
        Me.spcTodo.Panel2.SuspendLayout()
        Me.spcTodo.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.spcAbajo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcAbajo.Panel1.SuspendLayout()
        Me.spcAbajo.Panel2.SuspendLayout()
        Me.spcAbajo.SuspendLayout()
        CType(Me.dgvCheques, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'spcTodo
        '
        Me.spcTodo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcTodo.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.spcTodo.Location = New System.Drawing.Point(0, 0)
        Me.spcTodo.Name = "spcTodo"
        Me.spcTodo.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spcTodo.Panel1
        '
        Me.spcTodo.Panel1.Controls.Add(Me.lklBilletes)
        Me.spcTodo.Panel1.Controls.Add(Me.lklChequeTercero)
        Me.spcTodo.Panel1.Controls.Add(Me.lblChequePropio)
        Me.spcTodo.Panel1.Controls.Add(Me.lklChequePropio)
        Me.spcTodo.Panel1.Controls.Add(Me.lklOrigen)
        Me.spcTodo.Panel1.Controls.Add(Me.txtSaldoOrigen)
        Me.spcTodo.Panel1.Controls.Add(Me.txtImporte)
        Me.spcTodo.Panel1.Controls.Add(Me.rbtCuentaOrigen)
        Me.spcTodo.Panel1.Controls.Add(Me.lblBancoCuentaOrigen)
        Me.spcTodo.Panel1.Controls.Add(Me.lblImporte)
        Me.spcTodo.Panel1.Controls.Add(Me.Label7)
        Me.spcTodo.Panel1.Controls.Add(Me.Label6)
        Me.spcTodo.Panel1.Controls.Add(Me.Label3)
        Me.spcTodo.Panel1.Controls.Add(Me.lklTransferencia)
        Me.spcTodo.Panel1.Controls.Add(Me.lklExtraccion)
        Me.spcTodo.Panel1.Controls.Add(Me.lklDeposito)
        Me.spcTodo.Panel1.Controls.Add(Me.GroupBox2)
        Me.spcTodo.Panel1.Controls.Add(Me.cbxCuentaOrigen)
        Me.spcTodo.Panel1.Controls.Add(Me.cbxBancoCuentaOrigen)
        Me.spcTodo.Panel1.Controls.Add(Me.chkDescubierto)
        '
        'spcTodo.Panel2
        '
        Me.spcTodo.Panel2.Controls.Add(Me.spcAbajo)
        Me.spcTodo.Size = New System.Drawing.Size(530, 512)
        Me.spcTodo.SplitterDistance = 261
        Me.spcTodo.SplitterWidth = 8
        Me.spcTodo.TabIndex = 0
        '
        'lklBilletes
        '
        Me.lklBilletes.AutoSize = True
        Me.lklBilletes.LinkColor = System.Drawing.Color.LightSteelBlue
        Me.lklBilletes.Location = New System.Drawing.Point(422, 182)
        Me.lklBilletes.Name = "lklBilletes"
        Me.lklBilletes.Size = New System.Drawing.Size(48, 13)
        Me.lklBilletes.TabIndex = 36
        Me.lklBilletes.TabStop = True
        Me.lklBilletes.Text = "Billetes"
        '
        'lklChequeTercero
        '
        Me.lklChequeTercero.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lklChequeTercero.AutoSize = True
        Me.lklChequeTercero.LinkColor = System.Drawing.Color.Silver
        Me.lklChequeTercero.Location = New System.Drawing.Point(172, 211)
        Me.lklChequeTercero.Name = "lklChequeTercero"
        Me.lklChequeTercero.Size = New System.Drawing.Size(98, 13)
        Me.lklChequeTercero.TabIndex = 35
        Me.lklChequeTercero.TabStop = True
        Me.lklChequeTercero.Text = "Cheque Tercero"
        Me.lklChequeTercero.Visible = False
        Me.lklChequeTercero.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'lblChequePropio
        '
        Me.lblChequePropio.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblChequePropio.AutoSize = True
        Me.lblChequePropio.ForeColor = System.Drawing.Color.White
        Me.lblChequePropio.Location = New System.Drawing.Point(12, 240)
        Me.lblChequePropio.Name = "lblChequePropio"
        Me.lblChequePropio.Size = New System.Drawing.Size(91, 13)
        Me.lblChequePropio.TabIndex = 34
        Me.lblChequePropio.Text = "Cheque Propio"
        '
        'lklChequePropio
        '
        Me.lklChequePropio.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lklChequePropio.AutoSize = True
        Me.lklChequePropio.LinkColor = System.Drawing.Color.Silver
        Me.lklChequePropio.Location = New System.Drawing.Point(67, 211)
        Me.lklChequePropio.Name = "lklChequePropio"
        Me.lklChequePropio.Size = New System.Drawing.Size(91, 13)
        Me.lklChequePropio.TabIndex = 33
        Me.lklChequePropio.TabStop = True
        Me.lklChequePropio.Text = "Cheque Propio"
        Me.lklChequePropio.Visible = False
        Me.lklChequePropio.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'lklOrigen
        '
        Me.lklOrigen.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lklOrigen.AutoSize = True
        Me.lklOrigen.LinkColor = System.Drawing.Color.Silver
        Me.lklOrigen.LinkVisited = True
        Me.lklOrigen.Location = New System.Drawing.Point(8, 211)
        Me.lklOrigen.Name = "lklOrigen"
        Me.lklOrigen.Size = New System.Drawing.Size(45, 13)
        Me.lklOrigen.TabIndex = 32
        Me.lklOrigen.TabStop = True
        Me.lklOrigen.Text = "Origen"
        Me.lklOrigen.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'txtSaldoOrigen
        '
        Me.txtSaldoOrigen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSaldoOrigen.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.txtSaldoOrigen.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSaldoOrigen.ForeColor = System.Drawing.Color.White
        Me.txtSaldoOrigen.Location = New System.Drawing.Point(-90, 239)
        Me.txtSaldoOrigen.Name = "txtSaldoOrigen"
        Me.txtSaldoOrigen.ReadOnly = True
        Me.txtSaldoOrigen.Size = New System.Drawing.Size(100, 14)
        Me.txtSaldoOrigen.TabIndex = 11
        '
        'txtImporte
        '
        Me.txtImporte.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtImporte.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImporte.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtImporte.Location = New System.Drawing.Point(127, 179)
        Me.txtImporte.Name = "txtImporte"
        Me.txtImporte.Size = New System.Drawing.Size(100, 22)
        Me.txtImporte.TabIndex = 5
        Me.txtImporte.Text = "0"
        Me.txtImporte.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'rbtCuentaOrigen
        '
        Me.rbtCuentaOrigen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rbtCuentaOrigen.AutoSize = True
        Me.rbtCuentaOrigen.Location = New System.Drawing.Point(11, 238)
        Me.rbtCuentaOrigen.Name = "rbtCuentaOrigen"
        Me.rbtCuentaOrigen.Size = New System.Drawing.Size(70, 17)
        Me.rbtCuentaOrigen.TabIndex = 6
        Me.rbtCuentaOrigen.TabStop = True
        Me.rbtCuentaOrigen.Text = "Efectivo"
        Me.rbtCuentaOrigen.UseVisualStyleBackColor = True
        '
        'lblBancoCuentaOrigen
        '
        Me.lblBancoCuentaOrigen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblBancoCuentaOrigen.AutoSize = True
        Me.lblBancoCuentaOrigen.ForeColor = System.Drawing.Color.White
        Me.lblBancoCuentaOrigen.Location = New System.Drawing.Point(14, 240)
        Me.lblBancoCuentaOrigen.Name = "lblBancoCuentaOrigen"
        Me.lblBancoCuentaOrigen.Size = New System.Drawing.Size(107, 13)
        Me.lblBancoCuentaOrigen.TabIndex = 7
        Me.lblBancoCuentaOrigen.Text = "Cuenta Bancaria:"
        '
        'lblImporte
        '
        Me.lblImporte.AutoSize = True
        Me.lblImporte.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImporte.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblImporte.Location = New System.Drawing.Point(9, 182)
        Me.lblImporte.Name = "lblImporte"
        Me.lblImporte.Size = New System.Drawing.Size(65, 14)
        Me.lblImporte.TabIndex = 4
        Me.lblImporte.Text = "Importe:"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(-140, 240)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(44, 13)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Saldo:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(219, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(12, 13)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "|"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(94, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(12, 13)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "|"
        '
        'lklTransferencia
        '
        Me.lklTransferencia.ActiveLinkColor = System.Drawing.Color.LightSteelBlue
        Me.lklTransferencia.AutoSize = True
        Me.lklTransferencia.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lklTransferencia.LinkColor = System.Drawing.Color.LightSteelBlue
        Me.lklTransferencia.Location = New System.Drawing.Point(237, 11)
        Me.lklTransferencia.Name = "lklTransferencia"
        Me.lklTransferencia.Size = New System.Drawing.Size(91, 14)
        Me.lklTransferencia.TabIndex = 2
        Me.lklTransferencia.TabStop = True
        Me.lklTransferencia.Text = "Transferencia"
        Me.lklTransferencia.VisitedLinkColor = System.Drawing.Color.LightSteelBlue
        '
        'lklExtraccion
        '
        Me.lklExtraccion.ActiveLinkColor = System.Drawing.Color.LightSteelBlue
        Me.lklExtraccion.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lklExtraccion.LinkColor = System.Drawing.Color.LightSteelBlue
        Me.lklExtraccion.Location = New System.Drawing.Point(118, 11)
        Me.lklExtraccion.Name = "lklExtraccion"
        Me.lklExtraccion.Size = New System.Drawing.Size(91, 26)
        Me.lklExtraccion.TabIndex = 1
        Me.lklExtraccion.TabStop = True
        Me.lklExtraccion.Text = "Extracción"
        Me.lklExtraccion.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lklExtraccion.VisitedLinkColor = System.Drawing.Color.LightSteelBlue
        '
        'lklDeposito
        '
        Me.lklDeposito.ActiveLinkColor = System.Drawing.Color.LightSteelBlue
        Me.lklDeposito.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lklDeposito.LinkColor = System.Drawing.Color.LightSteelBlue
        Me.lklDeposito.Location = New System.Drawing.Point(0, 11)
        Me.lklDeposito.Name = "lklDeposito"
        Me.lklDeposito.Size = New System.Drawing.Size(87, 26)
        Me.lklDeposito.TabIndex = 0
        Me.lklDeposito.TabStop = True
        Me.lklDeposito.Text = "Depósito"
        Me.lklDeposito.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lklDeposito.VisitedLinkColor = System.Drawing.Color.LightSteelBlue
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.cbxUsuRealiza)
        Me.GroupBox2.Controls.Add(Me.txtObservaciones)
        Me.GroupBox2.Controls.Add(Me.chkFechaDiferida)
        Me.GroupBox2.Controls.Add(Me.dtpFechaDiferida)
        Me.GroupBox2.Controls.Add(Me.dtpFechaHora)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtNroReferencia)
        Me.GroupBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox2.Location = New System.Drawing.Point(11, 43)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(508, 119)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Datos Operación"
        '
        'cbxUsuRealiza
        '
        Me.cbxUsuRealiza.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxUsuRealiza.DropDownWidth = 250
        Me.cbxUsuRealiza.FormattingEnabled = True
        Me.cbxUsuRealiza.Location = New System.Drawing.Point(110, 47)
        Me.cbxUsuRealiza.Name = "cbxUsuRealiza"
        Me.cbxUsuRealiza.Size = New System.Drawing.Size(125, 21)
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
        Me.txtObservaciones.Size = New System.Drawing.Size(484, 24)
        Me.txtObservaciones.TabIndex = 4
        '
        'chkFechaDiferida
        '
        Me.chkFechaDiferida.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFechaDiferida.AutoSize = True
        Me.chkFechaDiferida.ForeColor = System.Drawing.Color.White
        Me.chkFechaDiferida.Location = New System.Drawing.Point(245, 51)
        Me.chkFechaDiferida.Name = "chkFechaDiferida"
        Me.chkFechaDiferida.Size = New System.Drawing.Size(113, 17)
        Me.chkFechaDiferida.TabIndex = 2
        Me.chkFechaDiferida.Text = "Fecha Diferida:"
        Me.chkFechaDiferida.UseVisualStyleBackColor = True
        '
        'dtpFechaDiferida
        '
        Me.dtpFechaDiferida.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpFechaDiferida.CustomFormat = ""
        Me.dtpFechaDiferida.Enabled = False
        Me.dtpFechaDiferida.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaDiferida.Location = New System.Drawing.Point(364, 47)
        Me.dtpFechaDiferida.Name = "dtpFechaDiferida"
        Me.dtpFechaDiferida.Size = New System.Drawing.Size(131, 21)
        Me.dtpFechaDiferida.TabIndex = 3
        '
        'dtpFechaHora
        '
        Me.dtpFechaHora.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpFechaHora.CustomFormat = "dd/MM/yy HH:mm"
        Me.dtpFechaHora.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFechaHora.Location = New System.Drawing.Point(364, 17)
        Me.dtpFechaHora.Name = "dtpFechaHora"
        Me.dtpFechaHora.Size = New System.Drawing.Size(131, 21)
        Me.dtpFechaHora.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(8, 69)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Observaciones:"
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(311, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 13)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Fecha:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(51, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Realizó:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(8, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Nro Referencia:"
        '
        'txtNroReferencia
        '
        Me.txtNroReferencia.Location = New System.Drawing.Point(111, 20)
        Me.txtNroReferencia.MaxLength = 20
        Me.txtNroReferencia.Name = "txtNroReferencia"
        Me.txtNroReferencia.Size = New System.Drawing.Size(124, 21)
        Me.txtNroReferencia.TabIndex = 0
        '
        'cbxCuentaOrigen
        '
        Me.cbxCuentaOrigen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbxCuentaOrigen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxCuentaOrigen.DropDownWidth = 250
        Me.cbxCuentaOrigen.FormattingEnabled = True
        Me.cbxCuentaOrigen.Location = New System.Drawing.Point(237, 179)
        Me.cbxCuentaOrigen.Name = "cbxCuentaOrigen"
        Me.cbxCuentaOrigen.Size = New System.Drawing.Size(172, 21)
        Me.cbxCuentaOrigen.TabIndex = 8
        '
        'cbxBancoCuentaOrigen
        '
        Me.cbxBancoCuentaOrigen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbxBancoCuentaOrigen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxBancoCuentaOrigen.DropDownWidth = 370
        Me.cbxBancoCuentaOrigen.FormattingEnabled = True
        Me.cbxBancoCuentaOrigen.Location = New System.Drawing.Point(127, 237)
        Me.cbxBancoCuentaOrigen.Name = "cbxBancoCuentaOrigen"
        Me.cbxBancoCuentaOrigen.Size = New System.Drawing.Size(227, 21)
        Me.cbxBancoCuentaOrigen.TabIndex = 9
        '
        'chkDescubierto
        '
        Me.chkDescubierto.AutoSize = True
        Me.chkDescubierto.Location = New System.Drawing.Point(424, 196)
        Me.chkDescubierto.Name = "chkDescubierto"
        Me.chkDescubierto.Size = New System.Drawing.Size(94, 17)
        Me.chkDescubierto.TabIndex = 37
        Me.chkDescubierto.Text = "Descubierto"
        Me.chkDescubierto.UseVisualStyleBackColor = True
        '
        'spcAbajo
        '
        Me.spcAbajo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcAbajo.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.spcAbajo.Location = New System.Drawing.Point(0, 0)
        Me.spcAbajo.Name = "spcAbajo"
        Me.spcAbajo.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spcAbajo.Panel1
        '
        Me.spcAbajo.Panel1.Controls.Add(Me.rbtCheques)
        Me.spcAbajo.Panel1.Controls.Add(Me.btnBuscarCheques)
        Me.spcAbajo.Panel1.Controls.Add(Me.dgvCheques)
        '
        'spcAbajo.Panel2
        '
        Me.spcAbajo.Panel2.Controls.Add(Me.txtSaldoDestino)
        Me.spcAbajo.Panel2.Controls.Add(Me.cbxCuentaDestino)
        Me.spcAbajo.Panel2.Controls.Add(Me.Label5)
        Me.spcAbajo.Panel2.Controls.Add(Me.btnCancelar)
        Me.spcAbajo.Panel2.Controls.Add(Me.btnAceptar)
        Me.spcAbajo.Panel2.Controls.Add(Me.lblCuentaDestino)
        Me.spcAbajo.Panel2.Controls.Add(Me.Label9)
        Me.spcAbajo.Panel2.Controls.Add(Me.cbxBancoCuentaDestino)
        Me.spcAbajo.Panel2.Controls.Add(Me.lblBancoCuentaDestino)
        Me.spcAbajo.Panel2MinSize = 107
        Me.spcAbajo.Size = New System.Drawing.Size(530, 243)
        Me.spcAbajo.SplitterDistance = 25
        Me.spcAbajo.SplitterWidth = 8
        Me.spcAbajo.TabIndex = 0
        '
        'rbtCheques
        '
        Me.rbtCheques.AutoSize = True
        Me.rbtCheques.Location = New System.Drawing.Point(11, 7)
        Me.rbtCheques.Name = "rbtCheques"
        Me.rbtCheques.Size = New System.Drawing.Size(75, 17)
        Me.rbtCheques.TabIndex = 0
        Me.rbtCheques.TabStop = True
        Me.rbtCheques.Text = "Cheques"
        Me.rbtCheques.UseVisualStyleBackColor = True
        '
        'btnBuscarCheques
        '
        Me.btnBuscarCheques.Image = CType(resources.GetObject("btnBuscarCheques.Image"), System.Drawing.Image)
        Me.btnBuscarCheques.Location = New System.Drawing.Point(127, 7)
        Me.btnBuscarCheques.Name = "btnBuscarCheques"
        Me.btnBuscarCheques.Size = New System.Drawing.Size(26, 23)
        Me.btnBuscarCheques.TabIndex = 1
        Me.btnBuscarCheques.UseVisualStyleBackColor = True
        '
        'dgvCheques
        '
        Me.dgvCheques.AllowUserToAddRows = False
        Me.dgvCheques.AllowUserToDeleteRows = False
        Me.dgvCheques.AllowUserToOrderColumns = True
        Me.dgvCheques.AllowUserToResizeRows = False
        Me.dgvCheques.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvCheques.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.dgvCheques.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvCheques.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.detalleDataGridView, Me.comprobanteDataGridView, Me.importeDataGridView})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvCheques.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvCheques.Location = New System.Drawing.Point(12, 31)
        Me.dgvCheques.Name = "dgvCheques"
        Me.dgvCheques.ReadOnly = True
        Me.dgvCheques.RowHeadersVisible = False
        Me.dgvCheques.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCheques.Size = New System.Drawing.Size(0, 0)
        Me.dgvCheques.TabIndex = 1
        '
        'detalleDataGridView
        '
        Me.detalleDataGridView.DataPropertyName = "v_comprobante"
        Me.detalleDataGridView.HeaderText = "Nro Cheque"
        Me.detalleDataGridView.Name = "detalleDataGridView"
        Me.detalleDataGridView.ReadOnly = True
        Me.detalleDataGridView.Width = 160
        '
        'comprobanteDataGridView
        '
        Me.comprobanteDataGridView.DataPropertyName = "v_banco"
        Me.comprobanteDataGridView.HeaderText = "Banco"
        Me.comprobanteDataGridView.Name = "comprobanteDataGridView"
        Me.comprobanteDataGridView.ReadOnly = True
        '
        'importeDataGridView
        '
        Me.importeDataGridView.DataPropertyName = "v_importe"
        Me.importeDataGridView.HeaderText = "Importe"
        Me.importeDataGridView.Name = "importeDataGridView"
        Me.importeDataGridView.ReadOnly = True
        '
        'txtSaldoDestino
        '
        Me.txtSaldoDestino.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSaldoDestino.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.txtSaldoDestino.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSaldoDestino.ForeColor = System.Drawing.Color.White
        Me.txtSaldoDestino.Location = New System.Drawing.Point(-90, 23)
        Me.txtSaldoDestino.Name = "txtSaldoDestino"
        Me.txtSaldoDestino.ReadOnly = True
        Me.txtSaldoDestino.Size = New System.Drawing.Size(100, 14)
        Me.txtSaldoDestino.TabIndex = 4
        '
        'cbxCuentaDestino
        '
        Me.cbxCuentaDestino.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxCuentaDestino.DropDownWidth = 250
        Me.cbxCuentaDestino.FormattingEnabled = True
        Me.cbxCuentaDestino.Location = New System.Drawing.Point(127, 20)
        Me.cbxCuentaDestino.Name = "cbxCuentaDestino"
        Me.cbxCuentaDestino.Size = New System.Drawing.Size(172, 21)
        Me.cbxCuentaDestino.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(8, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Destino"
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.ForeColor = System.Drawing.Color.Black
        Me.btnCancelar.Location = New System.Drawing.Point(427, 57)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(89, 23)
        Me.btnCancelar.TabIndex = 6
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'btnAceptar
        '
        Me.btnAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAceptar.ForeColor = System.Drawing.Color.Black
        Me.btnAceptar.Location = New System.Drawing.Point(332, 57)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(89, 23)
        Me.btnAceptar.TabIndex = 5
        Me.btnAceptar.Text = "Guardar"
        Me.btnAceptar.UseVisualStyleBackColor = True
        '
        'lblCuentaDestino
        '
        Me.lblCuentaDestino.AutoSize = True
        Me.lblCuentaDestino.ForeColor = System.Drawing.Color.White
        Me.lblCuentaDestino.Location = New System.Drawing.Point(64, 24)
        Me.lblCuentaDestino.Name = "lblCuentaDestino"
        Me.lblCuentaDestino.Size = New System.Drawing.Size(57, 13)
        Me.lblCuentaDestino.TabIndex = 2
        Me.lblCuentaDestino.Text = "Efectivo:"
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(-140, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(44, 13)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Saldo:"
        '
        'cbxBancoCuentaDestino
        '
        Me.cbxBancoCuentaDestino.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxBancoCuentaDestino.DropDownWidth = 450
        Me.cbxBancoCuentaDestino.FormattingEnabled = True
        Me.cbxBancoCuentaDestino.Location = New System.Drawing.Point(127, 20)
        Me.cbxBancoCuentaDestino.Name = "cbxBancoCuentaDestino"
        Me.cbxBancoCuentaDestino.Size = New System.Drawing.Size(227, 21)
        Me.cbxBancoCuentaDestino.TabIndex = 1
        '
        'lblBancoCuentaDestino
        '
        Me.lblBancoCuentaDestino.AutoSize = True
        Me.lblBancoCuentaDestino.ForeColor = System.Drawing.Color.White
        Me.lblBancoCuentaDestino.Location = New System.Drawing.Point(14, 24)
        Me.lblBancoCuentaDestino.Name = "lblBancoCuentaDestino"
        Me.lblBancoCuentaDestino.Size = New System.Drawing.Size(107, 13)
        Me.lblBancoCuentaDestino.TabIndex = 1
        Me.lblBancoCuentaDestino.Text = "Cuenta Bancaria:"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'FrmBancoOperacion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(530, 512)
        Me.Controls.Add(Me.spcTodo)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FrmBancoOperacion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Oparaciones Bancarias"
        Me.spcTodo.Panel1.ResumeLayout(False)
        Me.spcTodo.Panel1.PerformLayout()
        Me.spcTodo.Panel2.ResumeLayout(False)
        CType(Me.spcTodo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcTodo.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.spcAbajo.Panel1.ResumeLayout(False)
        Me.spcAbajo.Panel1.PerformLayout()
        Me.spcAbajo.Panel2.ResumeLayout(False)
        Me.spcAbajo.Panel2.PerformLayout()
        CType(Me.spcAbajo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcAbajo.ResumeLayout(False)
        CType(Me.dgvCheques, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents spcTodo As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNroReferencia As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lklTransferencia As System.Windows.Forms.LinkLabel
    Friend WithEvents lklExtraccion As System.Windows.Forms.LinkLabel
    Friend WithEvents lklDeposito As System.Windows.Forms.LinkLabel
    Friend WithEvents lblBancoCuentaDestino As System.Windows.Forms.Label
    Friend WithEvents cbxBancoCuentaDestino As System.Windows.Forms.ComboBox
    Friend WithEvents cbxCuentaOrigen As System.Windows.Forms.ComboBox
    Friend WithEvents spcAbajo As System.Windows.Forms.SplitContainer
    Friend WithEvents btnBuscarCheques As System.Windows.Forms.Button
    Friend WithEvents dgvCheques As System.Windows.Forms.DataGridView
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents lblImporte As System.Windows.Forms.Label
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents lblBancoCuentaOrigen As System.Windows.Forms.Label
    Friend WithEvents lblCuentaDestino As System.Windows.Forms.Label
    Friend WithEvents cbxCuentaDestino As System.Windows.Forms.ComboBox
    Friend WithEvents cbxBancoCuentaOrigen As System.Windows.Forms.ComboBox
    Friend WithEvents rbtCuentaOrigen As System.Windows.Forms.RadioButton
    Friend WithEvents rbtCheques As System.Windows.Forms.RadioButton
    Friend WithEvents dtpFechaDiferida As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaHora As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkFechaDiferida As System.Windows.Forms.CheckBox
    Friend WithEvents txtImporte As System.Windows.Forms.TextBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents txtObservaciones As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSaldoOrigen As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSaldoDestino As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents detalleDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents comprobanteDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents importeDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lklChequePropio As System.Windows.Forms.LinkLabel
    Friend WithEvents lklOrigen As System.Windows.Forms.LinkLabel
    Friend WithEvents lblChequePropio As System.Windows.Forms.Label
    Friend WithEvents lklChequeTercero As System.Windows.Forms.LinkLabel
    Friend WithEvents cbxUsuRealiza As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lklBilletes As System.Windows.Forms.LinkLabel
    Friend WithEvents chkDescubierto As System.Windows.Forms.CheckBox
End Class
