<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTransferencia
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTransferencia))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.cmsCheque = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnQuitarCheque = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsCupones = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnQuitarCupon = New System.Windows.Forms.ToolStripMenuItem()
        Me.spcTodo = New System.Windows.Forms.SplitContainer()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblFechaHora = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblSucOrigen = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbxDestino = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblPrefijoNroTransf = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtComprobante = New System.Windows.Forms.TextBox()
        Me.lblTotalEf = New System.Windows.Forms.Label()
        Me.dgvEfectivo = New System.Windows.Forms.DataGridView()
        Me.spcAbajo = New System.Windows.Forms.SplitContainer()
        Me.btnBuscarCheques = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblTotalCheq = New System.Windows.Forms.Label()
        Me.dgvCheques = New System.Windows.Forms.DataGridView()
        Me.btnBuscarCupones = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btoCancelar = New System.Windows.Forms.Button()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.dgvCupones = New System.Windows.Forms.DataGridView()
        Me.lblTotalCup = New System.Windows.Forms.Label()
        Me.btoAceptar = New System.Windows.Forms.Button()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.detalleDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.comprobanteDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.importeDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEfDetalle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEfSaldo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEfImporte = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEfBilletes = New System.Windows.Forms.DataGridViewLinkColumn()
        Me.cmsCheque.SuspendLayout()
        Me.cmsCupones.SuspendLayout()
        CType(Me.spcTodo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcTodo.Panel1.SuspendLayout()
        Me.spcTodo.Panel2.SuspendLayout()
        Me.spcTodo.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvEfectivo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spcAbajo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcAbajo.Panel1.SuspendLayout()
        Me.spcAbajo.Panel2.SuspendLayout()
        Me.spcAbajo.SuspendLayout()
        CType(Me.dgvCheques, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvCupones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmsCheque
        '
        Me.cmsCheque.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnQuitarCheque})
        Me.cmsCheque.Name = "CMTTransferenciaLinea"
        Me.cmsCheque.Size = New System.Drawing.Size(108, 26)
        '
        'btnQuitarCheque
        '
        Me.btnQuitarCheque.Image = CType(resources.GetObject("btnQuitarCheque.Image"), System.Drawing.Image)
        Me.btnQuitarCheque.Name = "btnQuitarCheque"
        Me.btnQuitarCheque.Size = New System.Drawing.Size(107, 22)
        Me.btnQuitarCheque.Text = "Quitar"
        '
        'cmsCupones
        '
        Me.cmsCupones.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnQuitarCupon})
        Me.cmsCupones.Name = "cmsCupones"
        Me.cmsCupones.Size = New System.Drawing.Size(108, 26)
        '
        'btnQuitarCupon
        '
        Me.btnQuitarCupon.Image = CType(resources.GetObject("btnQuitarCupon.Image"), System.Drawing.Image)
        Me.btnQuitarCupon.Name = "btnQuitarCupon"
        Me.btnQuitarCupon.Size = New System.Drawing.Size(107, 22)
        Me.btnQuitarCupon.Text = "Quitar"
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
        Me.spcTodo.Panel1.Controls.Add(Me.Label5)
        Me.spcTodo.Panel1.Controls.Add(Me.GroupBox2)
        Me.spcTodo.Panel1.Controls.Add(Me.lblTotalEf)
        Me.spcTodo.Panel1.Controls.Add(Me.dgvEfectivo)
        '
        'spcTodo.Panel2
        '
        Me.spcTodo.Panel2.Controls.Add(Me.spcAbajo)
        Me.spcTodo.Size = New System.Drawing.Size(500, 520)
        Me.spcTodo.SplitterDistance = 208
        Me.spcTodo.SplitterWidth = 8
        Me.spcTodo.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(11, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 13)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Efectivo"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.lblFechaHora)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.lblSucOrigen)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.cbxDestino)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.lblPrefijoNroTransf)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtComprobante)
        Me.GroupBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(476, 76)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Datos Transferencia"
        '
        'lblFechaHora
        '
        Me.lblFechaHora.AutoSize = True
        Me.lblFechaHora.ForeColor = System.Drawing.Color.White
        Me.lblFechaHora.Location = New System.Drawing.Point(62, 22)
        Me.lblFechaHora.Name = "lblFechaHora"
        Me.lblFechaHora.Size = New System.Drawing.Size(96, 13)
        Me.lblFechaHora.TabIndex = 8
        Me.lblFechaHora.Text = "08/10/12 12:00"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(14, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 13)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Fecha:"
        '
        'lblSucOrigen
        '
        Me.lblSucOrigen.AutoEllipsis = True
        Me.lblSucOrigen.ForeColor = System.Drawing.Color.White
        Me.lblSucOrigen.Location = New System.Drawing.Point(62, 50)
        Me.lblSucOrigen.Name = "lblSucOrigen"
        Me.lblSucOrigen.Size = New System.Drawing.Size(154, 13)
        Me.lblSucOrigen.TabIndex = 7
        Me.lblSucOrigen.Text = "Sucursal Origen"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(9, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Origen:"
        '
        'cbxDestino
        '
        Me.cbxDestino.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxDestino.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxDestino.DropDownWidth = 250
        Me.cbxDestino.FormattingEnabled = True
        Me.cbxDestino.Location = New System.Drawing.Point(283, 46)
        Me.cbxDestino.Name = "cbxDestino"
        Me.cbxDestino.Size = New System.Drawing.Size(183, 21)
        Me.cbxDestino.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(222, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Destino:"
        '
        'lblPrefijoNroTransf
        '
        Me.lblPrefijoNroTransf.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPrefijoNroTransf.AutoSize = True
        Me.lblPrefijoNroTransf.ForeColor = System.Drawing.Color.White
        Me.lblPrefijoNroTransf.Location = New System.Drawing.Point(355, 22)
        Me.lblPrefijoNroTransf.Name = "lblPrefijoNroTransf"
        Me.lblPrefijoNroTransf.Size = New System.Drawing.Size(40, 13)
        Me.lblPrefijoNroTransf.TabIndex = 5
        Me.lblPrefijoNroTransf.Text = "0001-"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(308, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Nro:"
        '
        'txtComprobante
        '
        Me.txtComprobante.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComprobante.Enabled = False
        Me.txtComprobante.Location = New System.Drawing.Point(401, 18)
        Me.txtComprobante.Name = "txtComprobante"
        Me.txtComprobante.Size = New System.Drawing.Size(65, 21)
        Me.txtComprobante.TabIndex = 4
        Me.txtComprobante.Text = "00000010"
        '
        'lblTotalEf
        '
        Me.lblTotalEf.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalEf.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalEf.Location = New System.Drawing.Point(359, 96)
        Me.lblTotalEf.Name = "lblTotalEf"
        Me.lblTotalEf.Size = New System.Drawing.Size(129, 13)
        Me.lblTotalEf.TabIndex = 22
        Me.lblTotalEf.Text = "Total Ef"
        Me.lblTotalEf.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dgvEfectivo
        '
        Me.dgvEfectivo.AllowUserToAddRows = False
        Me.dgvEfectivo.AllowUserToDeleteRows = False
        Me.dgvEfectivo.AllowUserToOrderColumns = True
        Me.dgvEfectivo.AllowUserToResizeRows = False
        Me.dgvEfectivo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvEfectivo.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.dgvEfectivo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvEfectivo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colEfDetalle, Me.colEfSaldo, Me.colEfImporte, Me.colEfBilletes})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvEfectivo.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvEfectivo.Location = New System.Drawing.Point(12, 114)
        Me.dgvEfectivo.Name = "dgvEfectivo"
        Me.dgvEfectivo.RowHeadersVisible = False
        Me.dgvEfectivo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvEfectivo.Size = New System.Drawing.Size(476, 91)
        Me.dgvEfectivo.TabIndex = 13
        '
        'spcAbajo
        '
        Me.spcAbajo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcAbajo.Location = New System.Drawing.Point(0, 0)
        Me.spcAbajo.Name = "spcAbajo"
        Me.spcAbajo.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spcAbajo.Panel1
        '
        Me.spcAbajo.Panel1.Controls.Add(Me.btnBuscarCheques)
        Me.spcAbajo.Panel1.Controls.Add(Me.Label6)
        Me.spcAbajo.Panel1.Controls.Add(Me.lblTotalCheq)
        Me.spcAbajo.Panel1.Controls.Add(Me.dgvCheques)
        '
        'spcAbajo.Panel2
        '
        Me.spcAbajo.Panel2.Controls.Add(Me.btnBuscarCupones)
        Me.spcAbajo.Panel2.Controls.Add(Me.Label7)
        Me.spcAbajo.Panel2.Controls.Add(Me.btoCancelar)
        Me.spcAbajo.Panel2.Controls.Add(Me.lblTotal)
        Me.spcAbajo.Panel2.Controls.Add(Me.dgvCupones)
        Me.spcAbajo.Panel2.Controls.Add(Me.lblTotalCup)
        Me.spcAbajo.Panel2.Controls.Add(Me.btoAceptar)
        Me.spcAbajo.Size = New System.Drawing.Size(500, 304)
        Me.spcAbajo.SplitterDistance = 124
        Me.spcAbajo.SplitterWidth = 8
        Me.spcAbajo.TabIndex = 0
        '
        'btnBuscarCheques
        '
        Me.btnBuscarCheques.Image = CType(resources.GetObject("btnBuscarCheques.Image"), System.Drawing.Image)
        Me.btnBuscarCheques.Location = New System.Drawing.Point(77, 2)
        Me.btnBuscarCheques.Name = "btnBuscarCheques"
        Me.btnBuscarCheques.Size = New System.Drawing.Size(26, 23)
        Me.btnBuscarCheques.TabIndex = 36
        Me.btnBuscarCheques.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(9, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(62, 13)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "Cheques"
        '
        'lblTotalCheq
        '
        Me.lblTotalCheq.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalCheq.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalCheq.Location = New System.Drawing.Point(359, 7)
        Me.lblTotalCheq.Name = "lblTotalCheq"
        Me.lblTotalCheq.Size = New System.Drawing.Size(129, 13)
        Me.lblTotalCheq.TabIndex = 31
        Me.lblTotalCheq.Text = "Total Ch"
        Me.lblTotalCheq.TextAlign = System.Drawing.ContentAlignment.TopRight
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
        Me.dgvCheques.ContextMenuStrip = Me.cmsCheque
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvCheques.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvCheques.Location = New System.Drawing.Point(12, 29)
        Me.dgvCheques.Name = "dgvCheques"
        Me.dgvCheques.ReadOnly = True
        Me.dgvCheques.RowHeadersVisible = False
        Me.dgvCheques.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCheques.Size = New System.Drawing.Size(476, 92)
        Me.dgvCheques.TabIndex = 27
        '
        'btnBuscarCupones
        '
        Me.btnBuscarCupones.Image = CType(resources.GetObject("btnBuscarCupones.Image"), System.Drawing.Image)
        Me.btnBuscarCupones.Location = New System.Drawing.Point(81, 1)
        Me.btnBuscarCupones.Name = "btnBuscarCupones"
        Me.btnBuscarCupones.Size = New System.Drawing.Size(26, 23)
        Me.btnBuscarCupones.TabIndex = 42
        Me.btnBuscarCupones.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(9, 11)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 13)
        Me.Label7.TabIndex = 41
        Me.Label7.Text = "Cupones"
        '
        'btoCancelar
        '
        Me.btoCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btoCancelar.ForeColor = System.Drawing.Color.Black
        Me.btoCancelar.Location = New System.Drawing.Point(413, 137)
        Me.btoCancelar.Name = "btoCancelar"
        Me.btoCancelar.Size = New System.Drawing.Size(75, 23)
        Me.btoCancelar.TabIndex = 38
        Me.btoCancelar.Text = "Cancelar"
        Me.btoCancelar.UseVisualStyleBackColor = True
        '
        'lblTotal
        '
        Me.lblTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotal.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTotal.Location = New System.Drawing.Point(11, 134)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(261, 26)
        Me.lblTotal.TabIndex = 39
        Me.lblTotal.Text = "Total: $0,00"
        '
        'dgvCupones
        '
        Me.dgvCupones.AllowUserToAddRows = False
        Me.dgvCupones.AllowUserToDeleteRows = False
        Me.dgvCupones.AllowUserToOrderColumns = True
        Me.dgvCupones.AllowUserToResizeRows = False
        Me.dgvCupones.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvCupones.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.dgvCupones.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvCupones.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn3})
        Me.dgvCupones.ContextMenuStrip = Me.cmsCupones
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvCupones.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvCupones.Location = New System.Drawing.Point(12, 30)
        Me.dgvCupones.Name = "dgvCupones"
        Me.dgvCupones.ReadOnly = True
        Me.dgvCupones.RowHeadersVisible = False
        Me.dgvCupones.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCupones.Size = New System.Drawing.Size(476, 101)
        Me.dgvCupones.TabIndex = 36
        '
        'lblTotalCup
        '
        Me.lblTotalCup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalCup.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalCup.Location = New System.Drawing.Point(359, 11)
        Me.lblTotalCup.Name = "lblTotalCup"
        Me.lblTotalCup.Size = New System.Drawing.Size(129, 13)
        Me.lblTotalCup.TabIndex = 40
        Me.lblTotalCup.Text = "Total Cup"
        Me.lblTotalCup.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btoAceptar
        '
        Me.btoAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btoAceptar.ForeColor = System.Drawing.Color.Black
        Me.btoAceptar.Location = New System.Drawing.Point(332, 137)
        Me.btoAceptar.Name = "btoAceptar"
        Me.btoAceptar.Size = New System.Drawing.Size(75, 23)
        Me.btoAceptar.TabIndex = 37
        Me.btoAceptar.Text = "Guardar"
        Me.btoAceptar.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "v_comprobante"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Nro Cupón"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "v_detalle"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Tarjeta"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 160
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "importe"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn3.HeaderText = "Importe"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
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
        Me.comprobanteDataGridView.DataPropertyName = "v_detalle"
        Me.comprobanteDataGridView.HeaderText = "Banco"
        Me.comprobanteDataGridView.Name = "comprobanteDataGridView"
        Me.comprobanteDataGridView.ReadOnly = True
        '
        'importeDataGridView
        '
        Me.importeDataGridView.DataPropertyName = "importe"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N2"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.importeDataGridView.DefaultCellStyle = DataGridViewCellStyle5
        Me.importeDataGridView.HeaderText = "Importe"
        Me.importeDataGridView.Name = "importeDataGridView"
        Me.importeDataGridView.ReadOnly = True
        '
        'colEfDetalle
        '
        Me.colEfDetalle.DataPropertyName = "v_detalle"
        Me.colEfDetalle.HeaderText = "Cuenta"
        Me.colEfDetalle.Name = "colEfDetalle"
        Me.colEfDetalle.ReadOnly = True
        Me.colEfDetalle.Width = 160
        '
        'colEfSaldo
        '
        Me.colEfSaldo.DataPropertyName = "v_saldo"
        DataGridViewCellStyle6.Format = "N2"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.colEfSaldo.DefaultCellStyle = DataGridViewCellStyle6
        Me.colEfSaldo.HeaderText = "Saldo"
        Me.colEfSaldo.Name = "colEfSaldo"
        Me.colEfSaldo.ReadOnly = True
        '
        'colEfImporte
        '
        Me.colEfImporte.DataPropertyName = "importe"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colEfImporte.DefaultCellStyle = DataGridViewCellStyle7
        Me.colEfImporte.HeaderText = "Transferir"
        Me.colEfImporte.Name = "colEfImporte"
        '
        'colEfBilletes
        '
        Me.colEfBilletes.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.colEfBilletes.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colEfBilletes.HeaderText = ""
        Me.colEfBilletes.LinkColor = System.Drawing.Color.LightSteelBlue
        Me.colEfBilletes.Name = "colEfBilletes"
        Me.colEfBilletes.VisitedLinkColor = System.Drawing.Color.LightSteelBlue
        Me.colEfBilletes.Width = 5
        '
        'FrmTransferencia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(500, 520)
        Me.Controls.Add(Me.spcTodo)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FrmTransferencia"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Transferencia de Caja"
        Me.cmsCheque.ResumeLayout(False)
        Me.cmsCupones.ResumeLayout(False)
        Me.spcTodo.Panel1.ResumeLayout(False)
        Me.spcTodo.Panel1.PerformLayout()
        Me.spcTodo.Panel2.ResumeLayout(False)
        CType(Me.spcTodo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcTodo.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.dgvEfectivo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcAbajo.Panel1.ResumeLayout(False)
        Me.spcAbajo.Panel1.PerformLayout()
        Me.spcAbajo.Panel2.ResumeLayout(False)
        Me.spcAbajo.Panel2.PerformLayout()
        CType(Me.spcAbajo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcAbajo.ResumeLayout(False)
        CType(Me.dgvCheques, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvCupones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmsCheque As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnQuitarCheque As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsCupones As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnQuitarCupon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents spcTodo As System.Windows.Forms.SplitContainer
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblSucOrigen As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbxDestino As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblPrefijoNroTransf As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtComprobante As System.Windows.Forms.TextBox
    Friend WithEvents lblTotalEf As System.Windows.Forms.Label
    Friend WithEvents dgvEfectivo As System.Windows.Forms.DataGridView
    Friend WithEvents spcAbajo As System.Windows.Forms.SplitContainer
    Friend WithEvents btnBuscarCheques As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblTotalCheq As System.Windows.Forms.Label
    Friend WithEvents dgvCheques As System.Windows.Forms.DataGridView
    Friend WithEvents btnBuscarCupones As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btoCancelar As System.Windows.Forms.Button
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents dgvCupones As System.Windows.Forms.DataGridView
    Friend WithEvents lblTotalCup As System.Windows.Forms.Label
    Friend WithEvents btoAceptar As System.Windows.Forms.Button
    Friend WithEvents lblFechaHora As System.Windows.Forms.Label
    Friend WithEvents colEfDetalle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEfSaldo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEfImporte As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEfBilletes As System.Windows.Forms.DataGridViewLinkColumn
    Friend WithEvents detalleDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents comprobanteDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents importeDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
