<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBancoSucursalCuenta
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmBancoSucursalCuenta))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.gbxCuenta = New System.Windows.Forms.GroupBox()
        Me.spcAbajo = New System.Windows.Forms.SplitContainer()
        Me.pnlPlasticos = New System.Windows.Forms.Panel()
        Me.nudDiaCierre = New System.Windows.Forms.NumericUpDown()
        Me.pbxInfo = New System.Windows.Forms.PictureBox()
        Me.lblTarjetaCuenta = New System.Windows.Forms.Label()
        Me.cbxTarjeta = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblTitAcuerdo = New System.Windows.Forms.Label()
        Me.pnlAcuerdo = New System.Windows.Forms.Panel()
        Me.btnCancelarAcuerdo = New System.Windows.Forms.Button()
        Me.btnAgregarAcuerdo = New System.Windows.Forms.Button()
        Me.dtpDesde = New System.Windows.Forms.DateTimePicker()
        Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
        Me.txtInteresExcedente = New System.Windows.Forms.TextBox()
        Me.txtInteres = New System.Windows.Forms.TextBox()
        Me.txtTopeExcedente = New System.Windows.Forms.TextBox()
        Me.txtMonto = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dgvAcuerdos = New System.Windows.Forms.DataGridView()
        Me.colTope = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colInteres = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTopeExcedente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colInteresExcedente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDesde = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colHasta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsAcuerdo = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnModificarAcuerdo = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnQuitarAcuerdo = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtCuenta = New System.Windows.Forms.Label()
        Me.btnBuscarCuenta = New System.Windows.Forms.Button()
        Me.cbxTipo = New System.Windows.Forms.ComboBox()
        Me.txtNro = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.erpError = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbxCuenta.SuspendLayout()
        CType(Me.spcAbajo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcAbajo.Panel1.SuspendLayout()
        Me.spcAbajo.Panel2.SuspendLayout()
        Me.spcAbajo.SuspendLayout()
        CType(Me.nudDiaCierre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAcuerdo.SuspendLayout()
        CType(Me.dgvAcuerdos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsAcuerdo.SuspendLayout()
        CType(Me.erpError, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbxCuenta
        '
        Me.gbxCuenta.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxCuenta.Controls.Add(Me.spcAbajo)
        Me.gbxCuenta.Controls.Add(Me.txtCuenta)
        Me.gbxCuenta.Controls.Add(Me.btnBuscarCuenta)
        Me.gbxCuenta.Controls.Add(Me.cbxTipo)
        Me.gbxCuenta.Controls.Add(Me.txtNro)
        Me.gbxCuenta.Controls.Add(Me.Label4)
        Me.gbxCuenta.Controls.Add(Me.Label2)
        Me.gbxCuenta.Controls.Add(Me.Label1)
        Me.gbxCuenta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxCuenta.Location = New System.Drawing.Point(10, 12)
        Me.gbxCuenta.Name = "gbxCuenta"
        Me.gbxCuenta.Size = New System.Drawing.Size(430, 438)
        Me.gbxCuenta.TabIndex = 0
        Me.gbxCuenta.TabStop = False
        Me.gbxCuenta.Text = "Cuenta Bancaria"
        '
        'spcAbajo
        '
        Me.spcAbajo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.spcAbajo.Location = New System.Drawing.Point(5, 105)
        Me.spcAbajo.Name = "spcAbajo"
        Me.spcAbajo.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spcAbajo.Panel1
        '
        Me.spcAbajo.Panel1.Controls.Add(Me.pnlPlasticos)
        Me.spcAbajo.Panel1.Controls.Add(Me.nudDiaCierre)
        Me.spcAbajo.Panel1.Controls.Add(Me.pbxInfo)
        Me.spcAbajo.Panel1.Controls.Add(Me.lblTarjetaCuenta)
        Me.spcAbajo.Panel1.Controls.Add(Me.cbxTarjeta)
        Me.spcAbajo.Panel1.Controls.Add(Me.Label7)
        Me.spcAbajo.Panel1.Controls.Add(Me.Label12)
        Me.spcAbajo.Panel1.Controls.Add(Me.Label11)
        '
        'spcAbajo.Panel2
        '
        Me.spcAbajo.Panel2.Controls.Add(Me.lblTitAcuerdo)
        Me.spcAbajo.Panel2.Controls.Add(Me.pnlAcuerdo)
        Me.spcAbajo.Panel2.Controls.Add(Me.dgvAcuerdos)
        Me.spcAbajo.Size = New System.Drawing.Size(420, 327)
        Me.spcAbajo.SplitterDistance = 132
        Me.spcAbajo.SplitterWidth = 8
        Me.spcAbajo.TabIndex = 7
        '
        'pnlPlasticos
        '
        Me.pnlPlasticos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPlasticos.Location = New System.Drawing.Point(0, 65)
        Me.pnlPlasticos.Name = "pnlPlasticos"
        Me.pnlPlasticos.Size = New System.Drawing.Size(415, 64)
        Me.pnlPlasticos.TabIndex = 2
        '
        'nudDiaCierre
        '
        Me.nudDiaCierre.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudDiaCierre.Location = New System.Drawing.Point(351, 32)
        Me.nudDiaCierre.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.nudDiaCierre.Name = "nudDiaCierre"
        Me.nudDiaCierre.Size = New System.Drawing.Size(64, 20)
        Me.nudDiaCierre.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.nudDiaCierre, "Número del mes en que cierra el resumen, de 1 a 31.")
        Me.nudDiaCierre.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'pbxInfo
        '
        Me.pbxInfo.Location = New System.Drawing.Point(3, 2)
        Me.pbxInfo.Name = "pbxInfo"
        Me.pbxInfo.Size = New System.Drawing.Size(15, 18)
        Me.pbxInfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbxInfo.TabIndex = 13
        Me.pbxInfo.TabStop = False
        '
        'lblTarjetaCuenta
        '
        Me.lblTarjetaCuenta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTarjetaCuenta.AutoEllipsis = True
        Me.lblTarjetaCuenta.Location = New System.Drawing.Point(21, 0)
        Me.lblTarjetaCuenta.Name = "lblTarjetaCuenta"
        Me.lblTarjetaCuenta.Size = New System.Drawing.Size(396, 31)
        Me.lblTarjetaCuenta.TabIndex = 12
        Me.lblTarjetaCuenta.Text = "Indique una cuenta de PASIVO propia para esta cuenta (Ej: VISA NACION 9999/9)."
        '
        'cbxTarjeta
        '
        Me.cbxTarjeta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxTarjeta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxTarjeta.FormattingEnabled = True
        Me.cbxTarjeta.Location = New System.Drawing.Point(105, 32)
        Me.cbxTarjeta.Name = "cbxTarjeta"
        Me.cbxTarjeta.Size = New System.Drawing.Size(160, 21)
        Me.cbxTarjeta.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 49)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(49, 13)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Plásticos"
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(269, 35)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(73, 13)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "Día de Cierre:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(55, 35)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(43, 13)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "Tarjeta:"
        '
        'lblTitAcuerdo
        '
        Me.lblTitAcuerdo.AutoSize = True
        Me.lblTitAcuerdo.Location = New System.Drawing.Point(16, 0)
        Me.lblTitAcuerdo.Name = "lblTitAcuerdo"
        Me.lblTitAcuerdo.Size = New System.Drawing.Size(147, 13)
        Me.lblTitAcuerdo.TabIndex = 8
        Me.lblTitAcuerdo.Text = "Acuerdo: Giro en Descubierto"
        '
        'pnlAcuerdo
        '
        Me.pnlAcuerdo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlAcuerdo.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlAcuerdo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlAcuerdo.Controls.Add(Me.btnCancelarAcuerdo)
        Me.pnlAcuerdo.Controls.Add(Me.btnAgregarAcuerdo)
        Me.pnlAcuerdo.Controls.Add(Me.dtpDesde)
        Me.pnlAcuerdo.Controls.Add(Me.dtpHasta)
        Me.pnlAcuerdo.Controls.Add(Me.txtInteresExcedente)
        Me.pnlAcuerdo.Controls.Add(Me.txtInteres)
        Me.pnlAcuerdo.Controls.Add(Me.txtTopeExcedente)
        Me.pnlAcuerdo.Controls.Add(Me.txtMonto)
        Me.pnlAcuerdo.Controls.Add(Me.Label6)
        Me.pnlAcuerdo.Controls.Add(Me.Label10)
        Me.pnlAcuerdo.Controls.Add(Me.Label8)
        Me.pnlAcuerdo.Controls.Add(Me.Label9)
        Me.pnlAcuerdo.Controls.Add(Me.Label5)
        Me.pnlAcuerdo.Controls.Add(Me.Label3)
        Me.pnlAcuerdo.Location = New System.Drawing.Point(3, 6)
        Me.pnlAcuerdo.Name = "pnlAcuerdo"
        Me.pnlAcuerdo.Size = New System.Drawing.Size(414, 101)
        Me.pnlAcuerdo.TabIndex = 7
        '
        'btnCancelarAcuerdo
        '
        Me.btnCancelarAcuerdo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelarAcuerdo.Image = CType(resources.GetObject("btnCancelarAcuerdo.Image"), System.Drawing.Image)
        Me.btnCancelarAcuerdo.Location = New System.Drawing.Point(375, 50)
        Me.btnCancelarAcuerdo.Name = "btnCancelarAcuerdo"
        Me.btnCancelarAcuerdo.Size = New System.Drawing.Size(29, 34)
        Me.btnCancelarAcuerdo.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.btnCancelarAcuerdo, "Descartar cambios")
        Me.btnCancelarAcuerdo.UseVisualStyleBackColor = True
        '
        'btnAgregarAcuerdo
        '
        Me.btnAgregarAcuerdo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAgregarAcuerdo.Image = CType(resources.GetObject("btnAgregarAcuerdo.Image"), System.Drawing.Image)
        Me.btnAgregarAcuerdo.Location = New System.Drawing.Point(375, 13)
        Me.btnAgregarAcuerdo.Name = "btnAgregarAcuerdo"
        Me.btnAgregarAcuerdo.Size = New System.Drawing.Size(29, 34)
        Me.btnAgregarAcuerdo.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.btnAgregarAcuerdo, "Agregar Acuerdo")
        Me.btnAgregarAcuerdo.UseVisualStyleBackColor = True
        '
        'dtpDesde
        '
        Me.dtpDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDesde.Location = New System.Drawing.Point(122, 68)
        Me.dtpDesde.Name = "dtpDesde"
        Me.dtpDesde.Size = New System.Drawing.Size(86, 20)
        Me.dtpDesde.TabIndex = 4
        '
        'dtpHasta
        '
        Me.dtpHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpHasta.Location = New System.Drawing.Point(265, 68)
        Me.dtpHasta.Name = "dtpHasta"
        Me.dtpHasta.Size = New System.Drawing.Size(97, 20)
        Me.dtpHasta.TabIndex = 5
        '
        'txtInteresExcedente
        '
        Me.txtInteresExcedente.Location = New System.Drawing.Point(265, 40)
        Me.txtInteresExcedente.MaxLength = 4
        Me.txtInteresExcedente.Name = "txtInteresExcedente"
        Me.txtInteresExcedente.Size = New System.Drawing.Size(48, 20)
        Me.txtInteresExcedente.TabIndex = 3
        '
        'txtInteres
        '
        Me.txtInteres.Location = New System.Drawing.Point(265, 12)
        Me.txtInteres.MaxLength = 4
        Me.txtInteres.Name = "txtInteres"
        Me.txtInteres.Size = New System.Drawing.Size(48, 20)
        Me.txtInteres.TabIndex = 1
        '
        'txtTopeExcedente
        '
        Me.txtTopeExcedente.Location = New System.Drawing.Point(122, 40)
        Me.txtTopeExcedente.Name = "txtTopeExcedente"
        Me.txtTopeExcedente.Size = New System.Drawing.Size(86, 20)
        Me.txtTopeExcedente.TabIndex = 2
        '
        'txtMonto
        '
        Me.txtMonto.Location = New System.Drawing.Point(122, 12)
        Me.txtMonto.Name = "txtMonto"
        Me.txtMonto.Size = New System.Drawing.Size(86, 20)
        Me.txtMonto.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(222, 74)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Hasta:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(214, 43)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(42, 13)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Interés:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(214, 17)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(42, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Interés:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(39, 43)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(73, 13)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Tope máximo:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(47, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Monto límite:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(37, 74)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Vigente desde:"
        '
        'dgvAcuerdos
        '
        Me.dgvAcuerdos.AllowUserToAddRows = False
        Me.dgvAcuerdos.AllowUserToDeleteRows = False
        Me.dgvAcuerdos.AllowUserToResizeRows = False
        Me.dgvAcuerdos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvAcuerdos.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvAcuerdos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvAcuerdos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAcuerdos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colTope, Me.colInteres, Me.colTopeExcedente, Me.colInteresExcedente, Me.colDesde, Me.colHasta})
        Me.dgvAcuerdos.ContextMenuStrip = Me.cmsAcuerdo
        Me.dgvAcuerdos.Location = New System.Drawing.Point(3, 113)
        Me.dgvAcuerdos.MultiSelect = False
        Me.dgvAcuerdos.Name = "dgvAcuerdos"
        Me.dgvAcuerdos.ReadOnly = True
        Me.dgvAcuerdos.RowHeadersVisible = False
        Me.dgvAcuerdos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvAcuerdos.Size = New System.Drawing.Size(415, 71)
        Me.dgvAcuerdos.TabIndex = 5
        '
        'colTope
        '
        Me.colTope.DataPropertyName = "tope"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Format = "N2"
        Me.colTope.DefaultCellStyle = DataGridViewCellStyle2
        Me.colTope.HeaderText = "Límite"
        Me.colTope.Name = "colTope"
        Me.colTope.ReadOnly = True
        Me.colTope.Width = 61
        '
        'colInteres
        '
        Me.colInteres.DataPropertyName = "interes"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "N2"
        Me.colInteres.DefaultCellStyle = DataGridViewCellStyle3
        Me.colInteres.HeaderText = "Interés"
        Me.colInteres.Name = "colInteres"
        Me.colInteres.ReadOnly = True
        Me.colInteres.Width = 64
        '
        'colTopeExcedente
        '
        Me.colTopeExcedente.DataPropertyName = "tope_excedente"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N2"
        Me.colTopeExcedente.DefaultCellStyle = DataGridViewCellStyle4
        Me.colTopeExcedente.HeaderText = "Máximo"
        Me.colTopeExcedente.Name = "colTopeExcedente"
        Me.colTopeExcedente.ReadOnly = True
        Me.colTopeExcedente.Width = 68
        '
        'colInteresExcedente
        '
        Me.colInteresExcedente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.colInteresExcedente.DataPropertyName = "interes_excedente"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N2"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.colInteresExcedente.DefaultCellStyle = DataGridViewCellStyle5
        Me.colInteresExcedente.HeaderText = "Int Excedente"
        Me.colInteresExcedente.Name = "colInteresExcedente"
        Me.colInteresExcedente.ReadOnly = True
        Me.colInteresExcedente.Width = 5
        '
        'colDesde
        '
        Me.colDesde.DataPropertyName = "desde"
        DataGridViewCellStyle6.Format = "d"
        Me.colDesde.DefaultCellStyle = DataGridViewCellStyle6
        Me.colDesde.HeaderText = "Desde"
        Me.colDesde.Name = "colDesde"
        Me.colDesde.ReadOnly = True
        Me.colDesde.Width = 63
        '
        'colHasta
        '
        Me.colHasta.DataPropertyName = "hasta"
        DataGridViewCellStyle7.Format = "d"
        DataGridViewCellStyle7.NullValue = Nothing
        Me.colHasta.DefaultCellStyle = DataGridViewCellStyle7
        Me.colHasta.HeaderText = "Hasta"
        Me.colHasta.Name = "colHasta"
        Me.colHasta.ReadOnly = True
        Me.colHasta.Width = 60
        '
        'cmsAcuerdo
        '
        Me.cmsAcuerdo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnModificarAcuerdo, Me.btnQuitarAcuerdo})
        Me.cmsAcuerdo.Name = "cmsAcuerdo"
        Me.cmsAcuerdo.Size = New System.Drawing.Size(126, 48)
        '
        'btnModificarAcuerdo
        '
        Me.btnModificarAcuerdo.Image = CType(resources.GetObject("btnModificarAcuerdo.Image"), System.Drawing.Image)
        Me.btnModificarAcuerdo.Name = "btnModificarAcuerdo"
        Me.btnModificarAcuerdo.Size = New System.Drawing.Size(125, 22)
        Me.btnModificarAcuerdo.Text = "Modificar"
        '
        'btnQuitarAcuerdo
        '
        Me.btnQuitarAcuerdo.Image = CType(resources.GetObject("btnQuitarAcuerdo.Image"), System.Drawing.Image)
        Me.btnQuitarAcuerdo.Name = "btnQuitarAcuerdo"
        Me.btnQuitarAcuerdo.Size = New System.Drawing.Size(125, 22)
        Me.btnQuitarAcuerdo.Text = "Quitar"
        '
        'txtCuenta
        '
        Me.txtCuenta.Location = New System.Drawing.Point(138, 72)
        Me.txtCuenta.Name = "txtCuenta"
        Me.txtCuenta.Size = New System.Drawing.Size(282, 30)
        Me.txtCuenta.TabIndex = 2
        Me.txtCuenta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnBuscarCuenta
        '
        Me.btnBuscarCuenta.Image = CType(resources.GetObject("btnBuscarCuenta.Image"), System.Drawing.Image)
        Me.btnBuscarCuenta.Location = New System.Drawing.Point(110, 71)
        Me.btnBuscarCuenta.Name = "btnBuscarCuenta"
        Me.btnBuscarCuenta.Size = New System.Drawing.Size(23, 27)
        Me.btnBuscarCuenta.TabIndex = 2
        Me.btnBuscarCuenta.UseVisualStyleBackColor = True
        '
        'cbxTipo
        '
        Me.cbxTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxTipo.FormattingEnabled = True
        Me.cbxTipo.Location = New System.Drawing.Point(110, 49)
        Me.cbxTipo.Name = "cbxTipo"
        Me.cbxTipo.Size = New System.Drawing.Size(224, 21)
        Me.cbxTipo.TabIndex = 1
        '
        'txtNro
        '
        Me.txtNro.Location = New System.Drawing.Point(110, 21)
        Me.txtNro.Name = "txtNro"
        Me.txtNro.Size = New System.Drawing.Size(147, 20)
        Me.txtNro.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(59, 78)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Cuenta:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(39, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Cuenta Nro:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(74, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Tipo:"
        '
        'btnAceptar
        '
        Me.btnAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAceptar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAceptar.Location = New System.Drawing.Point(307, 456)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(64, 23)
        Me.btnAceptar.TabIndex = 1
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancelar.Location = New System.Drawing.Point(376, 456)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(64, 23)
        Me.btnCancelar.TabIndex = 2
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'erpError
        '
        Me.erpError.ContainerControl = Me
        '
        'FrmBancoSucursalCuenta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(451, 491)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.gbxCuenta)
        Me.ForeColor = System.Drawing.Color.White
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmBancoSucursalCuenta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cuenta"
        Me.gbxCuenta.ResumeLayout(False)
        Me.gbxCuenta.PerformLayout()
        Me.spcAbajo.Panel1.ResumeLayout(False)
        Me.spcAbajo.Panel1.PerformLayout()
        Me.spcAbajo.Panel2.ResumeLayout(False)
        Me.spcAbajo.Panel2.PerformLayout()
        CType(Me.spcAbajo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcAbajo.ResumeLayout(False)
        CType(Me.nudDiaCierre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAcuerdo.ResumeLayout(False)
        Me.pnlAcuerdo.PerformLayout()
        CType(Me.dgvAcuerdos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsAcuerdo.ResumeLayout(False)
        CType(Me.erpError, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gbxCuenta As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbxTipo As System.Windows.Forms.ComboBox
    Friend WithEvents txtNro As System.Windows.Forms.TextBox
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents erpError As System.Windows.Forms.ErrorProvider
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnBuscarCuenta As System.Windows.Forms.Button
    Friend WithEvents txtCuenta As System.Windows.Forms.Label
    Friend WithEvents dgvAcuerdos As System.Windows.Forms.DataGridView
    Friend WithEvents colTope As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colInteres As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTopeExcedente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colInteresExcedente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDesde As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colHasta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmsAcuerdo As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnModificarAcuerdo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnQuitarAcuerdo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents spcAbajo As System.Windows.Forms.SplitContainer
    Friend WithEvents lblTitAcuerdo As System.Windows.Forms.Label
    Friend WithEvents pnlAcuerdo As System.Windows.Forms.Panel
    Friend WithEvents btnCancelarAcuerdo As System.Windows.Forms.Button
    Friend WithEvents btnAgregarAcuerdo As System.Windows.Forms.Button
    Friend WithEvents dtpDesde As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtInteresExcedente As System.Windows.Forms.TextBox
    Friend WithEvents txtInteres As System.Windows.Forms.TextBox
    Friend WithEvents txtTopeExcedente As System.Windows.Forms.TextBox
    Friend WithEvents txtMonto As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cbxTarjeta As System.Windows.Forms.ComboBox
    Friend WithEvents lblTarjetaCuenta As System.Windows.Forms.Label
    Friend WithEvents pbxInfo As System.Windows.Forms.PictureBox
    Friend WithEvents nudDiaCierre As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents pnlPlasticos As System.Windows.Forms.Panel
End Class
