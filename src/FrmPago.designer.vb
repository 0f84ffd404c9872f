Partial Class FrmPago
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPago))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GBPago = New System.Windows.Forms.GroupBox()
        Me.lblSaldo = New System.Windows.Forms.Label()
        Me.chkDeposito = New System.Windows.Forms.CheckBox()
        Me.lklBilletes = New System.Windows.Forms.LinkLabel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtImporte = New System.Windows.Forms.TextBox()
        Me.cbxFormaPago = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.GBTarjeta = New System.Windows.Forms.GroupBox()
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
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtCupon = New System.Windows.Forms.TextBox()
        Me.NUDCuotas = New System.Windows.Forms.NumericUpDown()
        Me.lblCupon = New System.Windows.Forms.Label()
        Me.txtLote = New System.Windows.Forms.TextBox()
        Me.cbxLote = New System.Windows.Forms.ComboBox()
        Me.GBCuentaCte = New System.Windows.Forms.GroupBox()
        Me.lblLeyendaCC = New System.Windows.Forms.Label()
        Me.pbxAutorizVencCtaCte = New System.Windows.Forms.PictureBox()
        Me.cbxMesPrimerVencimiento = New System.Windows.Forms.ComboBox()
        Me.txtComprobanteCtaCte = New System.Windows.Forms.TextBox()
        Me.lblComprobanteCtaCte = New System.Windows.Forms.Label()
        Me.dtpPrimerVencimiento = New System.Windows.Forms.DateTimePicker()
        Me.lblPrimerVencCtaCte = New System.Windows.Forms.Label()
        Me.dgvPlanesFinanciacion = New System.Windows.Forms.DataGridView()
        Me.colPFcuotas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.importeDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colInteres = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colVencimiento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GBCheque = New System.Windows.Forms.GroupBox()
        Me.cbxBancoSucursalCuenta = New System.Windows.Forms.ComboBox()
        Me.txtPagueseA = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTitularCuenta = New System.Windows.Forms.TextBox()
        Me.dtpVencimiento = New System.Windows.Forms.DateTimePicker()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtNroCheque = New System.Windows.Forms.TextBox()
        Me.txtBanco = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.dtpFechaEmision = New System.Windows.Forms.DateTimePicker()
        Me.lblTitBanco = New System.Windows.Forms.Label()
        Me.erpError = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnPrueba = New System.Windows.Forms.Button()
        Me.GBDeposito = New System.Windows.Forms.GroupBox()
        Me.cbxCuentaDestino = New System.Windows.Forms.ComboBox()
        Me.dtpFechahoraPagoCuenta = New System.Windows.Forms.DateTimePicker()
        Me.txtNroReferencia = New System.Windows.Forms.TextBox()
        Me.lblFechaHora = New System.Windows.Forms.Label()
        Me.lblNroRef = New System.Windows.Forms.Label()
        Me.lblCuentaDestino = New System.Windows.Forms.Label()
        Me.GBVale = New System.Windows.Forms.GroupBox()
        Me.dtpValeVencimiento = New System.Windows.Forms.DateTimePicker()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblValeImporteCuo = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.NUDValeCuotas = New System.Windows.Forms.NumericUpDown()
        Me.txtValeComprobante = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cbxConvenio = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.GBRetencion = New System.Windows.Forms.GroupBox()
        Me.txtImporteNeto = New System.Windows.Forms.TextBox()
        Me.lblImporteRetenido = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cbxRetencion = New System.Windows.Forms.ComboBox()
        Me.txtNroRetencion = New System.Windows.Forms.TextBox()
        Me.dtpFechaRetencion = New System.Windows.Forms.DateTimePicker()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.GBCuentaDigital = New System.Windows.Forms.GroupBox()
        Me.cbxCuentaDigital = New System.Windows.Forms.ComboBox()
        Me.txtNroCupon = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GBTranferenciaCruzada = New System.Windows.Forms.GroupBox()
        Me.dtpFechaTransCruzada = New System.Windows.Forms.DateTimePicker()
        Me.txtNroReferenciaTransCruzada = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblNonbreProvDestinatario = New System.Windows.Forms.Label()
        Me.btnBuscarProveedor = New System.Windows.Forms.Button()
        Me.lblProveedor = New System.Windows.Forms.Label()
        Me.GBPago.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GBTarjeta.SuspendLayout()
        CType(Me.NUDCuotas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GBCuentaCte.SuspendLayout()
        CType(Me.pbxAutorizVencCtaCte, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvPlanesFinanciacion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GBCheque.SuspendLayout()
        CType(Me.erpError, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GBDeposito.SuspendLayout()
        Me.GBVale.SuspendLayout()
        CType(Me.NUDValeCuotas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GBRetencion.SuspendLayout()
        Me.GBCuentaDigital.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GBTranferenciaCruzada.SuspendLayout()
        Me.SuspendLayout()
        '
        'GBPago
        '
        Me.GBPago.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GBPago.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GBPago.Controls.Add(Me.lblSaldo)
        Me.GBPago.Controls.Add(Me.chkDeposito)
        Me.GBPago.Controls.Add(Me.lklBilletes)
        Me.GBPago.Controls.Add(Me.Label7)
        Me.GBPago.Controls.Add(Me.txtImporte)
        Me.GBPago.Controls.Add(Me.cbxFormaPago)
        Me.GBPago.Controls.Add(Me.Label1)
        Me.GBPago.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBPago.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GBPago.Location = New System.Drawing.Point(9, 12)
        Me.GBPago.Name = "GBPago"
        Me.GBPago.Size = New System.Drawing.Size(295, 103)
        Me.GBPago.TabIndex = 0
        Me.GBPago.TabStop = False
        Me.GBPago.Text = "Pago"
        '
        'lblSaldo
        '
        Me.lblSaldo.AutoSize = True
        Me.lblSaldo.Location = New System.Drawing.Point(129, 80)
        Me.lblSaldo.Name = "lblSaldo"
        Me.lblSaldo.Size = New System.Drawing.Size(14, 13)
        Me.lblSaldo.TabIndex = 16
        Me.lblSaldo.Text = "0"
        '
        'chkDeposito
        '
        Me.chkDeposito.AutoSize = True
        Me.chkDeposito.ForeColor = System.Drawing.Color.White
        Me.chkDeposito.Location = New System.Drawing.Point(129, 79)
        Me.chkDeposito.Name = "chkDeposito"
        Me.chkDeposito.Size = New System.Drawing.Size(76, 17)
        Me.chkDeposito.TabIndex = 15
        Me.chkDeposito.Text = "Depósito"
        Me.chkDeposito.UseVisualStyleBackColor = True
        '
        'lklBilletes
        '
        Me.lklBilletes.AutoSize = True
        Me.lklBilletes.LinkColor = System.Drawing.Color.LightSteelBlue
        Me.lklBilletes.Location = New System.Drawing.Point(222, 55)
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
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(57, 55)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(58, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Importe:"
        '
        'txtImporte
        '
        Me.txtImporte.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImporte.Location = New System.Drawing.Point(129, 52)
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
        Me.cbxFormaPago.Location = New System.Drawing.Point(60, 25)
        Me.cbxFormaPago.Name = "cbxFormaPago"
        Me.cbxFormaPago.Size = New System.Drawing.Size(224, 21)
        Me.cbxFormaPago.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(6, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Forma:"
        '
        'btnAceptar
        '
        Me.btnAceptar.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnAceptar.Location = New System.Drawing.Point(5, 3)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(75, 23)
        Me.btnAceptar.TabIndex = 5
        Me.btnAceptar.Text = "&Aceptar"
        Me.btnAceptar.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancelar.Location = New System.Drawing.Point(90, 3)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(75, 23)
        Me.btnCancelar.TabIndex = 6
        Me.btnCancelar.Text = "Cerrar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancelar, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAceptar, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(139, 378)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(170, 29)
        Me.TableLayoutPanel1.TabIndex = 50
        '
        'GBTarjeta
        '
        Me.GBTarjeta.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GBTarjeta.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GBTarjeta.Controls.Add(Me.lblRecargo)
        Me.GBTarjeta.Controls.Add(Me.cbxBanco)
        Me.GBTarjeta.Controls.Add(Me.Label13)
        Me.GBTarjeta.Controls.Add(Me.cbxPlan)
        Me.GBTarjeta.Controls.Add(Me.btoNuevoLote)
        Me.GBTarjeta.Controls.Add(Me.cbxPosnet)
        Me.GBTarjeta.Controls.Add(Me.cbxTarjeta)
        Me.GBTarjeta.Controls.Add(Me.lblPosnet)
        Me.GBTarjeta.Controls.Add(Me.lblLote)
        Me.GBTarjeta.Controls.Add(Me.Label11)
        Me.GBTarjeta.Controls.Add(Me.Label4)
        Me.GBTarjeta.Controls.Add(Me.Label5)
        Me.GBTarjeta.Controls.Add(Me.txtCupon)
        Me.GBTarjeta.Controls.Add(Me.NUDCuotas)
        Me.GBTarjeta.Controls.Add(Me.lblCupon)
        Me.GBTarjeta.Controls.Add(Me.txtLote)
        Me.GBTarjeta.Controls.Add(Me.cbxLote)
        Me.GBTarjeta.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBTarjeta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GBTarjeta.Location = New System.Drawing.Point(9, 121)
        Me.GBTarjeta.Name = "GBTarjeta"
        Me.GBTarjeta.Size = New System.Drawing.Size(295, 244)
        Me.GBTarjeta.TabIndex = 20
        Me.GBTarjeta.TabStop = False
        Me.GBTarjeta.Text = "Pago Tarjeta"
        '
        'lblRecargo
        '
        Me.lblRecargo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRecargo.AutoEllipsis = True
        Me.lblRecargo.Font = New System.Drawing.Font("Verdana", 7.0!)
        Me.lblRecargo.Location = New System.Drawing.Point(130, 121)
        Me.lblRecargo.Name = "lblRecargo"
        Me.lblRecargo.Size = New System.Drawing.Size(153, 39)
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
        Me.cbxBanco.Location = New System.Drawing.Point(80, 70)
        Me.cbxBanco.Name = "cbxBanco"
        Me.cbxBanco.Size = New System.Drawing.Size(196, 21)
        Me.cbxBanco.TabIndex = 2
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(23, 73)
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
        Me.cbxPlan.Location = New System.Drawing.Point(80, 95)
        Me.cbxPlan.Name = "cbxPlan"
        Me.cbxPlan.Size = New System.Drawing.Size(196, 21)
        Me.cbxPlan.TabIndex = 3
        '
        'btoNuevoLote
        '
        Me.btoNuevoLote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btoNuevoLote.ForeColor = System.Drawing.Color.Black
        Me.btoNuevoLote.Image = CType(resources.GetObject("btoNuevoLote.Image"), System.Drawing.Image)
        Me.btoNuevoLote.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btoNuevoLote.Location = New System.Drawing.Point(145, 163)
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
        Me.cbxPosnet.Location = New System.Drawing.Point(80, 45)
        Me.cbxPosnet.Name = "cbxPosnet"
        Me.cbxPosnet.Size = New System.Drawing.Size(196, 21)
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
        Me.cbxTarjeta.Location = New System.Drawing.Point(80, 19)
        Me.cbxTarjeta.Name = "cbxTarjeta"
        Me.cbxTarjeta.Size = New System.Drawing.Size(196, 21)
        Me.cbxTarjeta.TabIndex = 0
        '
        'lblPosnet
        '
        Me.lblPosnet.AutoSize = True
        Me.lblPosnet.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPosnet.ForeColor = System.Drawing.Color.White
        Me.lblPosnet.Location = New System.Drawing.Point(20, 48)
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
        Me.lblLote.ForeColor = System.Drawing.Color.White
        Me.lblLote.Location = New System.Drawing.Point(34, 167)
        Me.lblLote.Name = "lblLote"
        Me.lblLote.Size = New System.Drawing.Size(36, 13)
        Me.lblLote.TabIndex = 5
        Me.lblLote.Text = "Lote:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(34, 98)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(36, 13)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Plan:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(18, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Tarjeta:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(18, 124)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Cuotas:"
        '
        'txtCupon
        '
        Me.txtCupon.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtCupon.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCupon.Location = New System.Drawing.Point(80, 191)
        Me.txtCupon.Name = "txtCupon"
        Me.txtCupon.Size = New System.Drawing.Size(93, 21)
        Me.txtCupon.TabIndex = 6
        '
        'NUDCuotas
        '
        Me.NUDCuotas.Location = New System.Drawing.Point(81, 121)
        Me.NUDCuotas.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NUDCuotas.Name = "NUDCuotas"
        Me.NUDCuotas.Size = New System.Drawing.Size(45, 21)
        Me.NUDCuotas.TabIndex = 4
        Me.NUDCuotas.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblCupon
        '
        Me.lblCupon.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCupon.AutoSize = True
        Me.lblCupon.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCupon.ForeColor = System.Drawing.Color.White
        Me.lblCupon.Location = New System.Drawing.Point(21, 194)
        Me.lblCupon.Name = "lblCupon"
        Me.lblCupon.Size = New System.Drawing.Size(49, 13)
        Me.lblCupon.TabIndex = 7
        Me.lblCupon.Text = "Cupon:"
        '
        'txtLote
        '
        Me.txtLote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtLote.Location = New System.Drawing.Point(80, 164)
        Me.txtLote.Name = "txtLote"
        Me.txtLote.Size = New System.Drawing.Size(59, 21)
        Me.txtLote.TabIndex = 5
        Me.txtLote.Visible = False
        '
        'cbxLote
        '
        Me.cbxLote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbxLote.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxLote.FormattingEnabled = True
        Me.cbxLote.Location = New System.Drawing.Point(80, 164)
        Me.cbxLote.Name = "cbxLote"
        Me.cbxLote.Size = New System.Drawing.Size(59, 21)
        Me.cbxLote.TabIndex = 5
        '
        'GBCuentaCte
        '
        Me.GBCuentaCte.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GBCuentaCte.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GBCuentaCte.Controls.Add(Me.lblLeyendaCC)
        Me.GBCuentaCte.Controls.Add(Me.pbxAutorizVencCtaCte)
        Me.GBCuentaCte.Controls.Add(Me.cbxMesPrimerVencimiento)
        Me.GBCuentaCte.Controls.Add(Me.txtComprobanteCtaCte)
        Me.GBCuentaCte.Controls.Add(Me.lblComprobanteCtaCte)
        Me.GBCuentaCte.Controls.Add(Me.dtpPrimerVencimiento)
        Me.GBCuentaCte.Controls.Add(Me.lblPrimerVencCtaCte)
        Me.GBCuentaCte.Controls.Add(Me.dgvPlanesFinanciacion)
        Me.GBCuentaCte.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBCuentaCte.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GBCuentaCte.Location = New System.Drawing.Point(9, 126)
        Me.GBCuentaCte.Name = "GBCuentaCte"
        Me.GBCuentaCte.Size = New System.Drawing.Size(295, 245)
        Me.GBCuentaCte.TabIndex = 30
        Me.GBCuentaCte.TabStop = False
        Me.GBCuentaCte.Text = "Cuenta Corriente"
        '
        'lblLeyendaCC
        '
        Me.lblLeyendaCC.AutoSize = True
        Me.lblLeyendaCC.Font = New System.Drawing.Font("Verdana", 6.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLeyendaCC.ForeColor = System.Drawing.Color.White
        Me.lblLeyendaCC.Location = New System.Drawing.Point(24, 228)
        Me.lblLeyendaCC.Name = "lblLeyendaCC"
        Me.lblLeyendaCC.Size = New System.Drawing.Size(238, 12)
        Me.lblLeyendaCC.TabIndex = 35
        Me.lblLeyendaCC.Text = "* Depende de la forma de pago y de las cuotas"
        '
        'pbxAutorizVencCtaCte
        '
        Me.pbxAutorizVencCtaCte.Image = CType(resources.GetObject("pbxAutorizVencCtaCte.Image"), System.Drawing.Image)
        Me.pbxAutorizVencCtaCte.Location = New System.Drawing.Point(253, 44)
        Me.pbxAutorizVencCtaCte.Name = "pbxAutorizVencCtaCte"
        Me.pbxAutorizVencCtaCte.Size = New System.Drawing.Size(21, 21)
        Me.pbxAutorizVencCtaCte.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbxAutorizVencCtaCte.TabIndex = 34
        Me.pbxAutorizVencCtaCte.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxAutorizVencCtaCte, "Autorizar vencimientos superiores al tope")
        '
        'cbxMesPrimerVencimiento
        '
        Me.cbxMesPrimerVencimiento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxMesPrimerVencimiento.FormattingEnabled = True
        Me.cbxMesPrimerVencimiento.Location = New System.Drawing.Point(103, 45)
        Me.cbxMesPrimerVencimiento.Name = "cbxMesPrimerVencimiento"
        Me.cbxMesPrimerVencimiento.Size = New System.Drawing.Size(167, 21)
        Me.cbxMesPrimerVencimiento.TabIndex = 3
        Me.cbxMesPrimerVencimiento.Visible = False
        '
        'txtComprobanteCtaCte
        '
        Me.txtComprobanteCtaCte.Enabled = False
        Me.txtComprobanteCtaCte.Location = New System.Drawing.Point(140, 18)
        Me.txtComprobanteCtaCte.Name = "txtComprobanteCtaCte"
        Me.txtComprobanteCtaCte.Size = New System.Drawing.Size(134, 21)
        Me.txtComprobanteCtaCte.TabIndex = 2
        Me.txtComprobanteCtaCte.Visible = False
        '
        'lblComprobanteCtaCte
        '
        Me.lblComprobanteCtaCte.AutoSize = True
        Me.lblComprobanteCtaCte.Enabled = False
        Me.lblComprobanteCtaCte.ForeColor = System.Drawing.Color.White
        Me.lblComprobanteCtaCte.Location = New System.Drawing.Point(23, 23)
        Me.lblComprobanteCtaCte.Name = "lblComprobanteCtaCte"
        Me.lblComprobanteCtaCte.Size = New System.Drawing.Size(111, 13)
        Me.lblComprobanteCtaCte.TabIndex = 33
        Me.lblComprobanteCtaCte.Text = "Comprobante nº :"
        Me.lblComprobanteCtaCte.Visible = False
        '
        'dtpPrimerVencimiento
        '
        Me.dtpPrimerVencimiento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpPrimerVencimiento.Location = New System.Drawing.Point(103, 44)
        Me.dtpPrimerVencimiento.Name = "dtpPrimerVencimiento"
        Me.dtpPrimerVencimiento.Size = New System.Drawing.Size(137, 21)
        Me.dtpPrimerVencimiento.TabIndex = 31
        '
        'lblPrimerVencCtaCte
        '
        Me.lblPrimerVencCtaCte.AutoSize = True
        Me.lblPrimerVencCtaCte.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrimerVencCtaCte.ForeColor = System.Drawing.Color.White
        Me.lblPrimerVencCtaCte.Location = New System.Drawing.Point(23, 51)
        Me.lblPrimerVencCtaCte.Name = "lblPrimerVencCtaCte"
        Me.lblPrimerVencCtaCte.Size = New System.Drawing.Size(80, 13)
        Me.lblPrimerVencCtaCte.TabIndex = 9
        Me.lblPrimerVencCtaCte.Text = "Primer Vto*:"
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
        Me.dgvPlanesFinanciacion.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colPFcuotas, Me.importeDataGridView, Me.colInteres, Me.colVencimiento})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPlanesFinanciacion.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvPlanesFinanciacion.Location = New System.Drawing.Point(26, 76)
        Me.dgvPlanesFinanciacion.Name = "dgvPlanesFinanciacion"
        Me.dgvPlanesFinanciacion.ReadOnly = True
        Me.dgvPlanesFinanciacion.RowHeadersVisible = False
        Me.dgvPlanesFinanciacion.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPlanesFinanciacion.Size = New System.Drawing.Size(250, 150)
        Me.dgvPlanesFinanciacion.TabIndex = 4
        '
        'colPFcuotas
        '
        Me.colPFcuotas.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colPFcuotas.DataPropertyName = "cuota"
        Me.colPFcuotas.HeaderText = "Cuotas"
        Me.colPFcuotas.Name = "colPFcuotas"
        Me.colPFcuotas.ReadOnly = True
        Me.colPFcuotas.Width = 72
        '
        'importeDataGridView
        '
        Me.importeDataGridView.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.importeDataGridView.DataPropertyName = "v_importe"
        Me.importeDataGridView.HeaderText = "Importe"
        Me.importeDataGridView.Name = "importeDataGridView"
        Me.importeDataGridView.ReadOnly = True
        Me.importeDataGridView.Width = 78
        '
        'colInteres
        '
        Me.colInteres.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colInteres.DataPropertyName = "interes"
        Me.colInteres.HeaderText = "Int."
        Me.colInteres.Name = "colInteres"
        Me.colInteres.ReadOnly = True
        Me.colInteres.ToolTipText = "Intereses"
        Me.colInteres.Width = 52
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
        'GBCheque
        '
        Me.GBCheque.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GBCheque.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GBCheque.Controls.Add(Me.cbxBancoSucursalCuenta)
        Me.GBCheque.Controls.Add(Me.txtPagueseA)
        Me.GBCheque.Controls.Add(Me.Label18)
        Me.GBCheque.Controls.Add(Me.Label2)
        Me.GBCheque.Controls.Add(Me.txtTitularCuenta)
        Me.GBCheque.Controls.Add(Me.dtpVencimiento)
        Me.GBCheque.Controls.Add(Me.Label8)
        Me.GBCheque.Controls.Add(Me.Label9)
        Me.GBCheque.Controls.Add(Me.txtNroCheque)
        Me.GBCheque.Controls.Add(Me.txtBanco)
        Me.GBCheque.Controls.Add(Me.Label12)
        Me.GBCheque.Controls.Add(Me.dtpFechaEmision)
        Me.GBCheque.Controls.Add(Me.lblTitBanco)
        Me.GBCheque.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBCheque.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GBCheque.Location = New System.Drawing.Point(9, 121)
        Me.GBCheque.Name = "GBCheque"
        Me.GBCheque.Size = New System.Drawing.Size(295, 204)
        Me.GBCheque.TabIndex = 40
        Me.GBCheque.TabStop = False
        Me.GBCheque.Text = "Cheque"
        '
        'cbxBancoSucursalCuenta
        '
        Me.cbxBancoSucursalCuenta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxBancoSucursalCuenta.DropDownWidth = 280
        Me.cbxBancoSucursalCuenta.FormattingEnabled = True
        Me.cbxBancoSucursalCuenta.Location = New System.Drawing.Point(119, 168)
        Me.cbxBancoSucursalCuenta.Name = "cbxBancoSucursalCuenta"
        Me.cbxBancoSucursalCuenta.Size = New System.Drawing.Size(155, 21)
        Me.cbxBancoSucursalCuenta.TabIndex = 1
        '
        'txtPagueseA
        '
        Me.txtPagueseA.Location = New System.Drawing.Point(119, 139)
        Me.txtPagueseA.Name = "txtPagueseA"
        Me.txtPagueseA.Size = New System.Drawing.Size(154, 21)
        Me.txtPagueseA.TabIndex = 0
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.White
        Me.Label18.Location = New System.Drawing.Point(44, 142)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(71, 13)
        Me.Label18.TabIndex = 46
        Me.Label18.Text = "Páguese a:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(23, 111)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 13)
        Me.Label2.TabIndex = 46
        Me.Label2.Text = "Titular Cuenta:"
        '
        'txtTitularCuenta
        '
        Me.txtTitularCuenta.Location = New System.Drawing.Point(119, 108)
        Me.txtTitularCuenta.Name = "txtTitularCuenta"
        Me.txtTitularCuenta.Size = New System.Drawing.Size(155, 21)
        Me.txtTitularCuenta.TabIndex = 44
        '
        'dtpVencimiento
        '
        Me.dtpVencimiento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpVencimiento.Location = New System.Drawing.Point(119, 51)
        Me.dtpVencimiento.Name = "dtpVencimiento"
        Me.dtpVencimiento.Size = New System.Drawing.Size(106, 21)
        Me.dtpVencimiento.TabIndex = 42
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(35, 81)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Nro Cheque:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(11, 54)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(102, 13)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Fecha de Cobro:"
        '
        'txtNroCheque
        '
        Me.txtNroCheque.Location = New System.Drawing.Point(119, 78)
        Me.txtNroCheque.Name = "txtNroCheque"
        Me.txtNroCheque.Size = New System.Drawing.Size(155, 21)
        Me.txtNroCheque.TabIndex = 43
        '
        'txtBanco
        '
        Me.txtBanco.Location = New System.Drawing.Point(119, 168)
        Me.txtBanco.Name = "txtBanco"
        Me.txtBanco.Size = New System.Drawing.Size(155, 21)
        Me.txtBanco.TabIndex = 46
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(20, 27)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(93, 13)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "Fecha Emision:"
        '
        'dtpFechaEmision
        '
        Me.dtpFechaEmision.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaEmision.Location = New System.Drawing.Point(119, 24)
        Me.dtpFechaEmision.Name = "dtpFechaEmision"
        Me.dtpFechaEmision.Size = New System.Drawing.Size(106, 21)
        Me.dtpFechaEmision.TabIndex = 41
        '
        'lblTitBanco
        '
        Me.lblTitBanco.AutoEllipsis = True
        Me.lblTitBanco.ForeColor = System.Drawing.Color.White
        Me.lblTitBanco.Location = New System.Drawing.Point(6, 171)
        Me.lblTitBanco.Name = "lblTitBanco"
        Me.lblTitBanco.Size = New System.Drawing.Size(107, 13)
        Me.lblTitBanco.TabIndex = 2
        Me.lblTitBanco.Text = "Banco:"
        Me.lblTitBanco.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'erpError
        '
        Me.erpError.ContainerControl = Me
        '
        'btnPrueba
        '
        Me.btnPrueba.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrueba.Location = New System.Drawing.Point(9, 381)
        Me.btnPrueba.Name = "btnPrueba"
        Me.btnPrueba.Size = New System.Drawing.Size(96, 23)
        Me.btnPrueba.TabIndex = 51
        Me.btnPrueba.Text = "Prueba Cálculo"
        Me.btnPrueba.UseVisualStyleBackColor = True
        Me.btnPrueba.Visible = False
        '
        'GBDeposito
        '
        Me.GBDeposito.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GBDeposito.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GBDeposito.Controls.Add(Me.cbxCuentaDestino)
        Me.GBDeposito.Controls.Add(Me.dtpFechahoraPagoCuenta)
        Me.GBDeposito.Controls.Add(Me.txtNroReferencia)
        Me.GBDeposito.Controls.Add(Me.lblFechaHora)
        Me.GBDeposito.Controls.Add(Me.lblNroRef)
        Me.GBDeposito.Controls.Add(Me.lblCuentaDestino)
        Me.GBDeposito.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBDeposito.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GBDeposito.Location = New System.Drawing.Point(9, 121)
        Me.GBDeposito.Name = "GBDeposito"
        Me.GBDeposito.Size = New System.Drawing.Size(295, 118)
        Me.GBDeposito.TabIndex = 33
        Me.GBDeposito.TabStop = False
        Me.GBDeposito.Text = "Depósito"
        '
        'cbxCuentaDestino
        '
        Me.cbxCuentaDestino.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxCuentaDestino.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxCuentaDestino.DropDownWidth = 350
        Me.cbxCuentaDestino.FormattingEnabled = True
        Me.cbxCuentaDestino.Location = New System.Drawing.Point(127, 78)
        Me.cbxCuentaDestino.Name = "cbxCuentaDestino"
        Me.cbxCuentaDestino.Size = New System.Drawing.Size(162, 21)
        Me.cbxCuentaDestino.TabIndex = 6
        '
        'dtpFechahoraPagoCuenta
        '
        Me.dtpFechahoraPagoCuenta.CustomFormat = "dd/MM/yy HH:mm"
        Me.dtpFechahoraPagoCuenta.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFechahoraPagoCuenta.Location = New System.Drawing.Point(129, 48)
        Me.dtpFechahoraPagoCuenta.Name = "dtpFechahoraPagoCuenta"
        Me.dtpFechahoraPagoCuenta.Size = New System.Drawing.Size(133, 21)
        Me.dtpFechahoraPagoCuenta.TabIndex = 10
        '
        'txtNroReferencia
        '
        Me.txtNroReferencia.Location = New System.Drawing.Point(129, 18)
        Me.txtNroReferencia.Name = "txtNroReferencia"
        Me.txtNroReferencia.Size = New System.Drawing.Size(100, 21)
        Me.txtNroReferencia.TabIndex = 9
        '
        'lblFechaHora
        '
        Me.lblFechaHora.AutoSize = True
        Me.lblFechaHora.ForeColor = System.Drawing.Color.White
        Me.lblFechaHora.Location = New System.Drawing.Point(30, 51)
        Me.lblFechaHora.Name = "lblFechaHora"
        Me.lblFechaHora.Size = New System.Drawing.Size(86, 13)
        Me.lblFechaHora.TabIndex = 7
        Me.lblFechaHora.Text = "Fecha y hora:"
        '
        'lblNroRef
        '
        Me.lblNroRef.AutoSize = True
        Me.lblNroRef.ForeColor = System.Drawing.Color.White
        Me.lblNroRef.Location = New System.Drawing.Point(19, 21)
        Me.lblNroRef.Name = "lblNroRef"
        Me.lblNroRef.Size = New System.Drawing.Size(97, 13)
        Me.lblNroRef.TabIndex = 8
        Me.lblNroRef.Text = "Nro Referencia:"
        '
        'lblCuentaDestino
        '
        Me.lblCuentaDestino.AutoEllipsis = True
        Me.lblCuentaDestino.ForeColor = System.Drawing.Color.White
        Me.lblCuentaDestino.Location = New System.Drawing.Point(6, 81)
        Me.lblCuentaDestino.Name = "lblCuentaDestino"
        Me.lblCuentaDestino.Size = New System.Drawing.Size(107, 13)
        Me.lblCuentaDestino.TabIndex = 5
        Me.lblCuentaDestino.Text = "Cuenta Destino:"
        Me.lblCuentaDestino.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GBVale
        '
        Me.GBVale.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GBVale.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GBVale.Controls.Add(Me.dtpValeVencimiento)
        Me.GBVale.Controls.Add(Me.Label17)
        Me.GBVale.Controls.Add(Me.lblValeImporteCuo)
        Me.GBVale.Controls.Add(Me.Label16)
        Me.GBVale.Controls.Add(Me.NUDValeCuotas)
        Me.GBVale.Controls.Add(Me.txtValeComprobante)
        Me.GBVale.Controls.Add(Me.Label6)
        Me.GBVale.Controls.Add(Me.Label14)
        Me.GBVale.Controls.Add(Me.cbxConvenio)
        Me.GBVale.Controls.Add(Me.Label15)
        Me.GBVale.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBVale.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GBVale.Location = New System.Drawing.Point(8, 143)
        Me.GBVale.Name = "GBVale"
        Me.GBVale.Size = New System.Drawing.Size(295, 187)
        Me.GBVale.TabIndex = 52
        Me.GBVale.TabStop = False
        Me.GBVale.Text = "Vales"
        '
        'dtpValeVencimiento
        '
        Me.dtpValeVencimiento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpValeVencimiento.Location = New System.Drawing.Point(145, 143)
        Me.dtpValeVencimiento.Name = "dtpValeVencimiento"
        Me.dtpValeVencimiento.Size = New System.Drawing.Size(136, 21)
        Me.dtpValeVencimiento.TabIndex = 9
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(11, 148)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(123, 13)
        Me.Label17.TabIndex = 13
        Me.Label17.Text = "Primer Vencimiento:"
        '
        'lblValeImporteCuo
        '
        Me.lblValeImporteCuo.AutoSize = True
        Me.lblValeImporteCuo.ForeColor = System.Drawing.Color.White
        Me.lblValeImporteCuo.Location = New System.Drawing.Point(142, 121)
        Me.lblValeImporteCuo.Name = "lblValeImporteCuo"
        Me.lblValeImporteCuo.Size = New System.Drawing.Size(32, 13)
        Me.lblValeImporteCuo.TabIndex = 12
        Me.lblValeImporteCuo.Text = "0,00"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(37, 121)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(96, 13)
        Me.Label16.TabIndex = 11
        Me.Label16.Text = "Importe Cuota:"
        '
        'NUDValeCuotas
        '
        Me.NUDValeCuotas.Location = New System.Drawing.Point(145, 89)
        Me.NUDValeCuotas.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NUDValeCuotas.Name = "NUDValeCuotas"
        Me.NUDValeCuotas.Size = New System.Drawing.Size(84, 21)
        Me.NUDValeCuotas.TabIndex = 8
        Me.NUDValeCuotas.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txtValeComprobante
        '
        Me.txtValeComprobante.Location = New System.Drawing.Point(145, 54)
        Me.txtValeComprobante.Name = "txtValeComprobante"
        Me.txtValeComprobante.Size = New System.Drawing.Size(136, 21)
        Me.txtValeComprobante.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(27, 89)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(107, 13)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Cantidad Cuotas:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.Location = New System.Drawing.Point(20, 58)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(114, 13)
        Me.Label14.TabIndex = 8
        Me.Label14.Text = "Nro Comprobante:"
        '
        'cbxConvenio
        '
        Me.cbxConvenio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxConvenio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxConvenio.DropDownWidth = 350
        Me.cbxConvenio.FormattingEnabled = True
        Me.cbxConvenio.Location = New System.Drawing.Point(80, 22)
        Me.cbxConvenio.Name = "cbxConvenio"
        Me.cbxConvenio.Size = New System.Drawing.Size(204, 21)
        Me.cbxConvenio.TabIndex = 6
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(11, 25)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(66, 13)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "Convenio:"
        '
        'GBRetencion
        '
        Me.GBRetencion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GBRetencion.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GBRetencion.Controls.Add(Me.txtImporteNeto)
        Me.GBRetencion.Controls.Add(Me.lblImporteRetenido)
        Me.GBRetencion.Controls.Add(Me.Label22)
        Me.GBRetencion.Controls.Add(Me.Label23)
        Me.GBRetencion.Controls.Add(Me.cbxRetencion)
        Me.GBRetencion.Controls.Add(Me.txtNroRetencion)
        Me.GBRetencion.Controls.Add(Me.dtpFechaRetencion)
        Me.GBRetencion.Controls.Add(Me.Label19)
        Me.GBRetencion.Controls.Add(Me.Label20)
        Me.GBRetencion.Controls.Add(Me.Label21)
        Me.GBRetencion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GBRetencion.Location = New System.Drawing.Point(9, 124)
        Me.GBRetencion.Name = "GBRetencion"
        Me.GBRetencion.Size = New System.Drawing.Size(295, 204)
        Me.GBRetencion.TabIndex = 53
        Me.GBRetencion.TabStop = False
        Me.GBRetencion.Text = "Retención"
        '
        'txtImporteNeto
        '
        Me.txtImporteNeto.Location = New System.Drawing.Point(100, 129)
        Me.txtImporteNeto.Name = "txtImporteNeto"
        Me.txtImporteNeto.Size = New System.Drawing.Size(118, 21)
        Me.txtImporteNeto.TabIndex = 0
        '
        'lblImporteRetenido
        '
        Me.lblImporteRetenido.AutoSize = True
        Me.lblImporteRetenido.ForeColor = System.Drawing.Color.White
        Me.lblImporteRetenido.Location = New System.Drawing.Point(100, 167)
        Me.lblImporteRetenido.Name = "lblImporteRetenido"
        Me.lblImporteRetenido.Size = New System.Drawing.Size(39, 13)
        Me.lblImporteRetenido.TabIndex = 10
        Me.lblImporteRetenido.Text = "$0,00"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ForeColor = System.Drawing.Color.White
        Me.Label22.Location = New System.Drawing.Point(32, 167)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(62, 13)
        Me.Label22.TabIndex = 10
        Me.Label22.Text = "Retenido:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ForeColor = System.Drawing.Color.White
        Me.Label23.Location = New System.Drawing.Point(6, 132)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(88, 13)
        Me.Label23.TabIndex = 11
        Me.Label23.Text = "Importe Neto:"
        '
        'cbxRetencion
        '
        Me.cbxRetencion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxRetencion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxRetencion.DropDownWidth = 320
        Me.cbxRetencion.FormattingEnabled = True
        Me.cbxRetencion.Location = New System.Drawing.Point(100, 94)
        Me.cbxRetencion.Name = "cbxRetencion"
        Me.cbxRetencion.Size = New System.Drawing.Size(189, 21)
        Me.cbxRetencion.TabIndex = 9
        '
        'txtNroRetencion
        '
        Me.txtNroRetencion.Location = New System.Drawing.Point(100, 59)
        Me.txtNroRetencion.Name = "txtNroRetencion"
        Me.txtNroRetencion.Size = New System.Drawing.Size(120, 21)
        Me.txtNroRetencion.TabIndex = 8
        '
        'dtpFechaRetencion
        '
        Me.dtpFechaRetencion.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaRetencion.Location = New System.Drawing.Point(100, 24)
        Me.dtpFechaRetencion.Name = "dtpFechaRetencion"
        Me.dtpFechaRetencion.Size = New System.Drawing.Size(120, 21)
        Me.dtpFechaRetencion.TabIndex = 7
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.Color.White
        Me.Label19.Location = New System.Drawing.Point(26, 97)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(68, 13)
        Me.Label19.TabIndex = 4
        Me.Label19.Text = "Retención:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.Color.White
        Me.Label20.Location = New System.Drawing.Point(62, 62)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(32, 13)
        Me.Label20.TabIndex = 5
        Me.Label20.Text = "Nro:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.Color.White
        Me.Label21.Location = New System.Drawing.Point(49, 27)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(45, 13)
        Me.Label21.TabIndex = 6
        Me.Label21.Text = "Fecha:"
        '
        'GBCuentaDigital
        '
        Me.GBCuentaDigital.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GBCuentaDigital.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GBCuentaDigital.Controls.Add(Me.cbxCuentaDigital)
        Me.GBCuentaDigital.Controls.Add(Me.txtNroCupon)
        Me.GBCuentaDigital.Controls.Add(Me.Label27)
        Me.GBCuentaDigital.Controls.Add(Me.Label28)
        Me.GBCuentaDigital.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GBCuentaDigital.Location = New System.Drawing.Point(9, 126)
        Me.GBCuentaDigital.Name = "GBCuentaDigital"
        Me.GBCuentaDigital.Size = New System.Drawing.Size(295, 108)
        Me.GBCuentaDigital.TabIndex = 54
        Me.GBCuentaDigital.TabStop = False
        Me.GBCuentaDigital.Text = "Cuenta Digital"
        '
        'cbxCuentaDigital
        '
        Me.cbxCuentaDigital.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxCuentaDigital.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxCuentaDigital.DropDownWidth = 300
        Me.cbxCuentaDigital.FormattingEnabled = True
        Me.cbxCuentaDigital.Location = New System.Drawing.Point(76, 29)
        Me.cbxCuentaDigital.Name = "cbxCuentaDigital"
        Me.cbxCuentaDigital.Size = New System.Drawing.Size(208, 21)
        Me.cbxCuentaDigital.TabIndex = 9
        '
        'txtNroCupon
        '
        Me.txtNroCupon.Location = New System.Drawing.Point(108, 63)
        Me.txtNroCupon.Name = "txtNroCupon"
        Me.txtNroCupon.Size = New System.Drawing.Size(173, 21)
        Me.txtNroCupon.TabIndex = 10
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.ForeColor = System.Drawing.Color.White
        Me.Label27.Location = New System.Drawing.Point(12, 33)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(53, 13)
        Me.Label27.TabIndex = 4
        Me.Label27.Text = "Cuenta:"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.ForeColor = System.Drawing.Color.White
        Me.Label28.Location = New System.Drawing.Point(11, 67)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(91, 13)
        Me.Label28.TabIndex = 5
        Me.Label28.Text = "Nro de Cupon:"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'GBTranferenciaCruzada
        '
        Me.GBTranferenciaCruzada.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GBTranferenciaCruzada.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GBTranferenciaCruzada.Controls.Add(Me.dtpFechaTransCruzada)
        Me.GBTranferenciaCruzada.Controls.Add(Me.txtNroReferenciaTransCruzada)
        Me.GBTranferenciaCruzada.Controls.Add(Me.Label3)
        Me.GBTranferenciaCruzada.Controls.Add(Me.Label10)
        Me.GBTranferenciaCruzada.Controls.Add(Me.lblNonbreProvDestinatario)
        Me.GBTranferenciaCruzada.Controls.Add(Me.btnBuscarProveedor)
        Me.GBTranferenciaCruzada.Controls.Add(Me.lblProveedor)
        Me.GBTranferenciaCruzada.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GBTranferenciaCruzada.Location = New System.Drawing.Point(8, 123)
        Me.GBTranferenciaCruzada.Name = "GBTranferenciaCruzada"
        Me.GBTranferenciaCruzada.Size = New System.Drawing.Size(297, 124)
        Me.GBTranferenciaCruzada.TabIndex = 11
        Me.GBTranferenciaCruzada.TabStop = False
        Me.GBTranferenciaCruzada.Text = "Transferencia a Proveedor"
        Me.GBTranferenciaCruzada.Visible = False
        '
        'dtpFechaTransCruzada
        '
        Me.dtpFechaTransCruzada.CustomFormat = "dd/MM/yy HH:mm"
        Me.dtpFechaTransCruzada.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFechaTransCruzada.Location = New System.Drawing.Point(119, 55)
        Me.dtpFechaTransCruzada.Name = "dtpFechaTransCruzada"
        Me.dtpFechaTransCruzada.Size = New System.Drawing.Size(133, 21)
        Me.dtpFechaTransCruzada.TabIndex = 21
        '
        'txtNroReferenciaTransCruzada
        '
        Me.txtNroReferenciaTransCruzada.Location = New System.Drawing.Point(117, 22)
        Me.txtNroReferenciaTransCruzada.Name = "txtNroReferenciaTransCruzada"
        Me.txtNroReferenciaTransCruzada.Size = New System.Drawing.Size(100, 21)
        Me.txtNroReferenciaTransCruzada.TabIndex = 17
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(27, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(86, 13)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Fecha y hora:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(17, 25)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(97, 13)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "Nro Referencia:"
        '
        'lblNonbreProvDestinatario
        '
        Me.lblNonbreProvDestinatario.AutoSize = True
        Me.lblNonbreProvDestinatario.Location = New System.Drawing.Point(154, 92)
        Me.lblNonbreProvDestinatario.Name = "lblNonbreProvDestinatario"
        Me.lblNonbreProvDestinatario.Size = New System.Drawing.Size(159, 13)
        Me.lblNonbreProvDestinatario.TabIndex = 18
        Me.lblNonbreProvDestinatario.Text = "(Seleccione un Proveedor)"
        '
        'btnBuscarProveedor
        '
        Me.btnBuscarProveedor.Image = My.Resources.Resources.buscar
        Me.btnBuscarProveedor.Location = New System.Drawing.Point(119, 86)
        Me.btnBuscarProveedor.Name = "btnBuscarProveedor"
        Me.btnBuscarProveedor.Size = New System.Drawing.Size(31, 23)
        Me.btnBuscarProveedor.TabIndex = 22
        Me.btnBuscarProveedor.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnBuscarProveedor.UseVisualStyleBackColor = True
        '
        'lblProveedor
        '
        Me.lblProveedor.AutoEllipsis = True
        Me.lblProveedor.ForeColor = System.Drawing.Color.White
        Me.lblProveedor.Location = New System.Drawing.Point(35, 91)
        Me.lblProveedor.Name = "lblProveedor"
        Me.lblProveedor.Size = New System.Drawing.Size(73, 13)
        Me.lblProveedor.TabIndex = 15
        Me.lblProveedor.Text = "Proveedor:"
        Me.lblProveedor.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FrmPago
        '
        Me.AcceptButton = Me.btnAceptar
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.CancelButton = Me.btnCancelar
        Me.ClientSize = New System.Drawing.Size(314, 412)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnPrueba)
        Me.Controls.Add(Me.GBPago)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.GBTranferenciaCruzada)
        Me.Controls.Add(Me.GBCheque)
        Me.Controls.Add(Me.GBDeposito)
        Me.Controls.Add(Me.GBCuentaDigital)
        Me.Controls.Add(Me.GBRetencion)
        Me.Controls.Add(Me.GBVale)
        Me.Controls.Add(Me.GBTarjeta)
        Me.Controls.Add(Me.GBCuentaCte)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(300, 200)
        Me.Name = "FrmPago"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Formas Pago"
        Me.GBPago.ResumeLayout(False)
        Me.GBPago.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GBTarjeta.ResumeLayout(False)
        Me.GBTarjeta.PerformLayout()
        CType(Me.NUDCuotas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GBCuentaCte.ResumeLayout(False)
        Me.GBCuentaCte.PerformLayout()
        CType(Me.pbxAutorizVencCtaCte, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPlanesFinanciacion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GBCheque.ResumeLayout(False)
        Me.GBCheque.PerformLayout()
        CType(Me.erpError, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GBDeposito.ResumeLayout(False)
        Me.GBDeposito.PerformLayout()
        Me.GBVale.ResumeLayout(False)
        Me.GBVale.PerformLayout()
        CType(Me.NUDValeCuotas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GBRetencion.ResumeLayout(False)
        Me.GBRetencion.PerformLayout()
        Me.GBCuentaDigital.ResumeLayout(False)
        Me.GBCuentaDigital.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GBTranferenciaCruzada.ResumeLayout(False)
        Me.GBTranferenciaCruzada.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
