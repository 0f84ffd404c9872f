<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTransferenciaTodo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTransferenciaTodo))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.cmsCheque = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnQuitarLinea = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsCupones = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnQuitarCupon = New System.Windows.Forms.ToolStripMenuItem()
        Me.spcTodo = New System.Windows.Forms.SplitContainer()
        Me.grpCabecera = New System.Windows.Forms.GroupBox()
        Me.spcCabecera = New System.Windows.Forms.SplitContainer()
        Me.txtObservaciones = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnDesbloquearTotales = New System.Windows.Forms.Button()
        Me.cbxDestino = New System.Windows.Forms.ComboBox()
        Me.lblFechaHora = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblSucOrigen = New System.Windows.Forms.Label()
        Me.lblPrefijoNroTransf = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtComprobante = New System.Windows.Forms.TextBox()
        Me.pbxAutorizarSinCaja = New System.Windows.Forms.PictureBox()
        Me.cbxCajaOrigen = New System.Windows.Forms.ComboBox()
        Me.cbxCajaDestino = New System.Windows.Forms.ComboBox()
        Me.lblTitCajaOrigen = New System.Windows.Forms.Label()
        Me.lblCajaOrigen = New System.Windows.Forms.Label()
        Me.lblTitCajaDestino = New System.Windows.Forms.Label()
        Me.spcCuerpo = New System.Windows.Forms.SplitContainer()
        Me.spcTransferir = New System.Windows.Forms.SplitContainer()
        Me.lblLeyendaEfectivo = New System.Windows.Forms.Label()
        Me.dgvEfectivo = New System.Windows.Forms.DataGridView()
        Me.colEfDetalle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEfSaldo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEfFondoCaja = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEfTransfPend = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEfImporte = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEfDenominaciones = New System.Windows.Forms.DataGridViewLinkColumn()
        Me.colEfBilletes = New System.Windows.Forms.DataGridViewLinkColumn()
        Me.cmsEfectivo = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnEfAgregar = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblTotalEf = New System.Windows.Forms.Label()
        Me.lblTitEfectivo = New System.Windows.Forms.Label()
        Me.dgvLineas = New System.Windows.Forms.DataGridView()
        Me.detalleDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.comprobanteDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.importeDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.flpSubtotalesComprob = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblTotalVales = New System.Windows.Forms.Label()
        Me.lblTotalCup = New System.Windows.Forms.Label()
        Me.lblTotalCheq = New System.Windows.Forms.Label()
        Me.flpBuscarComprob = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnBuscarCheques = New System.Windows.Forms.Button()
        Me.btnBuscarCupones = New System.Windows.Forms.Button()
        Me.btnBuscarVales = New System.Windows.Forms.Button()
        Me.btoCancelar = New System.Windows.Forms.Button()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.btoAceptar = New System.Windows.Forms.Button()
        Me.ttpGlobo = New System.Windows.Forms.ToolTip(Me.components)
        Me.erpError = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.btnBuscarTransARendir = New System.Windows.Forms.Button()
        Me.lblTotalTransfARendir = New System.Windows.Forms.Label()
        Me.cmsCheque.SuspendLayout()
        Me.cmsCupones.SuspendLayout()
        CType(Me.spcTodo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcTodo.Panel1.SuspendLayout()
        Me.spcTodo.Panel2.SuspendLayout()
        Me.spcTodo.SuspendLayout()
        Me.grpCabecera.SuspendLayout()
        CType(Me.spcCabecera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcCabecera.Panel1.SuspendLayout()
        Me.spcCabecera.Panel2.SuspendLayout()
        Me.spcCabecera.SuspendLayout()
        CType(Me.pbxAutorizarSinCaja, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spcCuerpo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcCuerpo.Panel1.SuspendLayout()
        Me.spcCuerpo.Panel2.SuspendLayout()
        Me.spcCuerpo.SuspendLayout()
        CType(Me.spcTransferir, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcTransferir.Panel1.SuspendLayout()
        Me.spcTransferir.Panel2.SuspendLayout()
        Me.spcTransferir.SuspendLayout()
        CType(Me.dgvEfectivo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsEfectivo.SuspendLayout()
        CType(Me.dgvLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.flpSubtotalesComprob.SuspendLayout()
        Me.flpBuscarComprob.SuspendLayout()
        CType(Me.erpError, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmsCheque
        '
        Me.cmsCheque.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnQuitarLinea})
        Me.cmsCheque.Name = "CMTTransferenciaLinea"
        Me.cmsCheque.Size = New System.Drawing.Size(108, 26)
        '
        'btnQuitarLinea
        '
        Me.btnQuitarLinea.Image = CType(resources.GetObject("btnQuitarLinea.Image"), System.Drawing.Image)
        Me.btnQuitarLinea.Name = "btnQuitarLinea"
        Me.btnQuitarLinea.Size = New System.Drawing.Size(107, 22)
        Me.btnQuitarLinea.Text = "Quitar"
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
        Me.spcTodo.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.spcTodo.Location = New System.Drawing.Point(0, 0)
        Me.spcTodo.Name = "spcTodo"
        Me.spcTodo.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spcTodo.Panel1
        '
        Me.spcTodo.Panel1.Controls.Add(Me.grpCabecera)
        '
        'spcTodo.Panel2
        '
        Me.spcTodo.Panel2.Controls.Add(Me.spcCuerpo)
        Me.spcTodo.Size = New System.Drawing.Size(618, 520)
        Me.spcTodo.SplitterDistance = 178
        Me.spcTodo.SplitterWidth = 8
        Me.spcTodo.TabIndex = 2
        '
        'grpCabecera
        '
        Me.grpCabecera.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpCabecera.Controls.Add(Me.spcCabecera)
        Me.grpCabecera.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpCabecera.Location = New System.Drawing.Point(12, 12)
        Me.grpCabecera.Name = "grpCabecera"
        Me.grpCabecera.Size = New System.Drawing.Size(594, 163)
        Me.grpCabecera.TabIndex = 15
        Me.grpCabecera.TabStop = False
        Me.grpCabecera.Text = "Datos Transferencia"
        '
        'spcCabecera
        '
        Me.spcCabecera.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcCabecera.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.spcCabecera.IsSplitterFixed = True
        Me.spcCabecera.Location = New System.Drawing.Point(3, 17)
        Me.spcCabecera.Name = "spcCabecera"
        Me.spcCabecera.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spcCabecera.Panel1
        '
        Me.spcCabecera.Panel1.Controls.Add(Me.txtObservaciones)
        Me.spcCabecera.Panel1.Controls.Add(Me.Label3)
        Me.spcCabecera.Panel1.Controls.Add(Me.btnDesbloquearTotales)
        Me.spcCabecera.Panel1.Controls.Add(Me.cbxDestino)
        Me.spcCabecera.Panel1.Controls.Add(Me.lblFechaHora)
        Me.spcCabecera.Panel1.Controls.Add(Me.Label1)
        Me.spcCabecera.Panel1.Controls.Add(Me.Label8)
        Me.spcCabecera.Panel1.Controls.Add(Me.lblSucOrigen)
        Me.spcCabecera.Panel1.Controls.Add(Me.lblPrefijoNroTransf)
        Me.spcCabecera.Panel1.Controls.Add(Me.Label4)
        Me.spcCabecera.Panel1.Controls.Add(Me.Label2)
        Me.spcCabecera.Panel1.Controls.Add(Me.txtComprobante)
        '
        'spcCabecera.Panel2
        '
        Me.spcCabecera.Panel2.Controls.Add(Me.pbxAutorizarSinCaja)
        Me.spcCabecera.Panel2.Controls.Add(Me.cbxCajaOrigen)
        Me.spcCabecera.Panel2.Controls.Add(Me.cbxCajaDestino)
        Me.spcCabecera.Panel2.Controls.Add(Me.lblTitCajaOrigen)
        Me.spcCabecera.Panel2.Controls.Add(Me.lblCajaOrigen)
        Me.spcCabecera.Panel2.Controls.Add(Me.lblTitCajaDestino)
        Me.spcCabecera.Size = New System.Drawing.Size(588, 143)
        Me.spcCabecera.SplitterDistance = 113
        Me.spcCabecera.TabIndex = 9
        '
        'txtObservaciones
        '
        Me.txtObservaciones.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtObservaciones.Location = New System.Drawing.Point(295, 59)
        Me.txtObservaciones.Multiline = True
        Me.txtObservaciones.Name = "txtObservaciones"
        Me.txtObservaciones.Size = New System.Drawing.Size(289, 51)
        Me.txtObservaciones.TabIndex = 11
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(193, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Observaciones:"
        '
        'btnDesbloquearTotales
        '
        Me.btnDesbloquearTotales.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDesbloquearTotales.Location = New System.Drawing.Point(293, 1)
        Me.btnDesbloquearTotales.Name = "btnDesbloquearTotales"
        Me.btnDesbloquearTotales.Size = New System.Drawing.Size(145, 23)
        Me.btnDesbloquearTotales.TabIndex = 9
        Me.btnDesbloquearTotales.Text = "Valores de sistema"
        Me.btnDesbloquearTotales.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDesbloquearTotales.UseVisualStyleBackColor = True
        '
        'cbxDestino
        '
        Me.cbxDestino.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxDestino.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxDestino.DropDownWidth = 250
        Me.cbxDestino.FormattingEnabled = True
        Me.erpError.SetIconAlignment(Me.cbxDestino, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.cbxDestino.Location = New System.Drawing.Point(293, 30)
        Me.cbxDestino.Name = "cbxDestino"
        Me.cbxDestino.Size = New System.Drawing.Size(292, 21)
        Me.cbxDestino.TabIndex = 1
        '
        'lblFechaHora
        '
        Me.lblFechaHora.AutoSize = True
        Me.lblFechaHora.ForeColor = System.Drawing.Color.White
        Me.lblFechaHora.Location = New System.Drawing.Point(56, 7)
        Me.lblFechaHora.Name = "lblFechaHora"
        Me.lblFechaHora.Size = New System.Drawing.Size(96, 13)
        Me.lblFechaHora.TabIndex = 8
        Me.lblFechaHora.Text = "08/10/12 12:00"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(234, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Destino:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(9, 7)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 13)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Fecha:"
        '
        'lblSucOrigen
        '
        Me.lblSucOrigen.AutoEllipsis = True
        Me.lblSucOrigen.ForeColor = System.Drawing.Color.White
        Me.lblSucOrigen.Location = New System.Drawing.Point(56, 33)
        Me.lblSucOrigen.Name = "lblSucOrigen"
        Me.lblSucOrigen.Size = New System.Drawing.Size(154, 13)
        Me.lblSucOrigen.TabIndex = 7
        Me.lblSucOrigen.Text = "Sucursal Origen"
        '
        'lblPrefijoNroTransf
        '
        Me.lblPrefijoNroTransf.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPrefijoNroTransf.AutoSize = True
        Me.lblPrefijoNroTransf.ForeColor = System.Drawing.Color.White
        Me.lblPrefijoNroTransf.Location = New System.Drawing.Point(473, 7)
        Me.lblPrefijoNroTransf.Name = "lblPrefijoNroTransf"
        Me.lblPrefijoNroTransf.Size = New System.Drawing.Size(40, 13)
        Me.lblPrefijoNroTransf.TabIndex = 5
        Me.lblPrefijoNroTransf.Text = "0001-"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(3, 33)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Origen:"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(436, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Nro:"
        '
        'txtComprobante
        '
        Me.txtComprobante.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComprobante.Enabled = False
        Me.txtComprobante.Location = New System.Drawing.Point(519, 3)
        Me.txtComprobante.Name = "txtComprobante"
        Me.txtComprobante.Size = New System.Drawing.Size(65, 21)
        Me.txtComprobante.TabIndex = 4
        Me.txtComprobante.Text = "00000010"
        '
        'pbxAutorizarSinCaja
        '
        Me.pbxAutorizarSinCaja.Location = New System.Drawing.Point(2, 1)
        Me.pbxAutorizarSinCaja.Name = "pbxAutorizarSinCaja"
        Me.pbxAutorizarSinCaja.Size = New System.Drawing.Size(18, 18)
        Me.pbxAutorizarSinCaja.TabIndex = 9
        Me.pbxAutorizarSinCaja.TabStop = False
        '
        'cbxCajaOrigen
        '
        Me.cbxCajaOrigen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxCajaOrigen.DropDownWidth = 250
        Me.cbxCajaOrigen.FormattingEnabled = True
        Me.cbxCajaOrigen.Location = New System.Drawing.Point(74, 3)
        Me.cbxCajaOrigen.Name = "cbxCajaOrigen"
        Me.cbxCajaOrigen.Size = New System.Drawing.Size(183, 21)
        Me.cbxCajaOrigen.TabIndex = 1
        Me.cbxCajaOrigen.Visible = False
        '
        'cbxCajaDestino
        '
        Me.cbxCajaDestino.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxCajaDestino.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxCajaDestino.DropDownWidth = 250
        Me.cbxCajaDestino.FormattingEnabled = True
        Me.erpError.SetIconAlignment(Me.cbxCajaDestino, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.cbxCajaDestino.Location = New System.Drawing.Point(293, 3)
        Me.cbxCajaDestino.Name = "cbxCajaDestino"
        Me.cbxCajaDestino.Size = New System.Drawing.Size(292, 21)
        Me.cbxCajaDestino.TabIndex = 1
        '
        'lblTitCajaOrigen
        '
        Me.lblTitCajaOrigen.AutoSize = True
        Me.lblTitCajaOrigen.ForeColor = System.Drawing.Color.White
        Me.lblTitCajaOrigen.Location = New System.Drawing.Point(15, 6)
        Me.lblTitCajaOrigen.Name = "lblTitCajaOrigen"
        Me.lblTitCajaOrigen.Size = New System.Drawing.Size(39, 13)
        Me.lblTitCajaOrigen.TabIndex = 6
        Me.lblTitCajaOrigen.Text = "Caja:"
        '
        'lblCajaOrigen
        '
        Me.lblCajaOrigen.AutoEllipsis = True
        Me.lblCajaOrigen.ForeColor = System.Drawing.Color.White
        Me.lblCajaOrigen.Location = New System.Drawing.Point(56, 6)
        Me.lblCajaOrigen.Name = "lblCajaOrigen"
        Me.lblCajaOrigen.Size = New System.Drawing.Size(171, 13)
        Me.lblCajaOrigen.TabIndex = 7
        Me.lblCajaOrigen.Text = "Caja Origen"
        '
        'lblTitCajaDestino
        '
        Me.lblTitCajaDestino.AutoSize = True
        Me.lblTitCajaDestino.ForeColor = System.Drawing.Color.White
        Me.lblTitCajaDestino.Location = New System.Drawing.Point(248, 6)
        Me.lblTitCajaDestino.Name = "lblTitCajaDestino"
        Me.lblTitCajaDestino.Size = New System.Drawing.Size(39, 13)
        Me.lblTitCajaDestino.TabIndex = 0
        Me.lblTitCajaDestino.Text = "Caja:"
        '
        'spcCuerpo
        '
        Me.spcCuerpo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcCuerpo.Location = New System.Drawing.Point(0, 0)
        Me.spcCuerpo.Name = "spcCuerpo"
        Me.spcCuerpo.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spcCuerpo.Panel1
        '
        Me.spcCuerpo.Panel1.Controls.Add(Me.spcTransferir)
        '
        'spcCuerpo.Panel2
        '
        Me.spcCuerpo.Panel2.Controls.Add(Me.btoCancelar)
        Me.spcCuerpo.Panel2.Controls.Add(Me.lblTotal)
        Me.spcCuerpo.Panel2.Controls.Add(Me.btoAceptar)
        Me.spcCuerpo.Size = New System.Drawing.Size(618, 334)
        Me.spcCuerpo.SplitterDistance = 294
        Me.spcCuerpo.SplitterWidth = 8
        Me.spcCuerpo.TabIndex = 0
        '
        'spcTransferir
        '
        Me.spcTransferir.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcTransferir.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.spcTransferir.Location = New System.Drawing.Point(0, 0)
        Me.spcTransferir.Name = "spcTransferir"
        Me.spcTransferir.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spcTransferir.Panel1
        '
        Me.spcTransferir.Panel1.Controls.Add(Me.lblLeyendaEfectivo)
        Me.spcTransferir.Panel1.Controls.Add(Me.dgvEfectivo)
        Me.spcTransferir.Panel1.Controls.Add(Me.lblTotalEf)
        Me.spcTransferir.Panel1.Controls.Add(Me.lblTitEfectivo)
        '
        'spcTransferir.Panel2
        '
        Me.spcTransferir.Panel2.Controls.Add(Me.dgvLineas)
        Me.spcTransferir.Panel2.Controls.Add(Me.flpSubtotalesComprob)
        Me.spcTransferir.Panel2.Controls.Add(Me.flpBuscarComprob)
        Me.spcTransferir.Size = New System.Drawing.Size(618, 294)
        Me.spcTransferir.SplitterDistance = 111
        Me.spcTransferir.SplitterWidth = 8
        Me.spcTransferir.TabIndex = 24
        '
        'lblLeyendaEfectivo
        '
        Me.lblLeyendaEfectivo.AutoSize = True
        Me.lblLeyendaEfectivo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLeyendaEfectivo.Location = New System.Drawing.Point(76, 0)
        Me.lblLeyendaEfectivo.Name = "lblLeyendaEfectivo"
        Me.lblLeyendaEfectivo.Size = New System.Drawing.Size(337, 13)
        Me.lblLeyendaEfectivo.TabIndex = 24
        Me.lblLeyendaEfectivo.Text = "Efectivo de la sucursal no asociado a ninguna caja"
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
        Me.dgvEfectivo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colEfDetalle, Me.colEfSaldo, Me.colEfFondoCaja, Me.colEfTransfPend, Me.colEfImporte, Me.colEfDenominaciones, Me.colEfBilletes})
        Me.dgvEfectivo.ContextMenuStrip = Me.cmsEfectivo
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvEfectivo.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvEfectivo.Location = New System.Drawing.Point(11, 16)
        Me.dgvEfectivo.Name = "dgvEfectivo"
        Me.dgvEfectivo.RowHeadersVisible = False
        Me.dgvEfectivo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvEfectivo.Size = New System.Drawing.Size(594, 92)
        Me.dgvEfectivo.TabIndex = 13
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
        DataGridViewCellStyle2.Format = "N2"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.colEfSaldo.DefaultCellStyle = DataGridViewCellStyle2
        Me.colEfSaldo.HeaderText = "Saldo de Sistema"
        Me.colEfSaldo.Name = "colEfSaldo"
        Me.colEfSaldo.ReadOnly = True
        Me.colEfSaldo.Width = 130
        '
        'colEfFondoCaja
        '
        Me.colEfFondoCaja.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colEfFondoCaja.DataPropertyName = "vFondoCaja"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "N2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.colEfFondoCaja.DefaultCellStyle = DataGridViewCellStyle3
        Me.colEfFondoCaja.HeaderText = "Fondo de Caja"
        Me.colEfFondoCaja.Name = "colEfFondoCaja"
        Me.colEfFondoCaja.Visible = False
        '
        'colEfTransfPend
        '
        Me.colEfTransfPend.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colEfTransfPend.DataPropertyName = "vTransferenciaPendiente"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.colEfTransfPend.DefaultCellStyle = DataGridViewCellStyle4
        Me.colEfTransfPend.HeaderText = "Transferencia"
        Me.colEfTransfPend.Name = "colEfTransfPend"
        Me.colEfTransfPend.Visible = False
        '
        'colEfImporte
        '
        Me.colEfImporte.DataPropertyName = "importe"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colEfImporte.DefaultCellStyle = DataGridViewCellStyle8
        Me.colEfImporte.HeaderText = "Transferir"
        Me.colEfImporte.Name = "colEfImporte"
        '
        'colEfDenominaciones
        '
        Me.colEfDenominaciones.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colEfDenominaciones.HeaderText = "Detalle"
        Me.colEfDenominaciones.Name = "colEfDenominaciones"
        Me.colEfDenominaciones.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colEfDenominaciones.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colEfDenominaciones.Width = 72
        '
        'colEfBilletes
        '
        Me.colEfBilletes.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.colEfBilletes.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colEfBilletes.HeaderText = ""
        Me.colEfBilletes.LinkColor = System.Drawing.Color.LightSteelBlue
        Me.colEfBilletes.Name = "colEfBilletes"
        Me.colEfBilletes.VisitedLinkColor = System.Drawing.Color.LightSteelBlue
        Me.colEfBilletes.Width = 5
        '
        'cmsEfectivo
        '
        Me.cmsEfectivo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEfAgregar})
        Me.cmsEfectivo.Name = "cmsEfectivo"
        Me.cmsEfectivo.Size = New System.Drawing.Size(117, 26)
        '
        'btnEfAgregar
        '
        Me.btnEfAgregar.Name = "btnEfAgregar"
        Me.btnEfAgregar.Size = New System.Drawing.Size(116, 22)
        Me.btnEfAgregar.Text = "Agregar"
        '
        'lblTotalEf
        '
        Me.lblTotalEf.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalEf.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalEf.Location = New System.Drawing.Point(477, 0)
        Me.lblTotalEf.Name = "lblTotalEf"
        Me.lblTotalEf.Size = New System.Drawing.Size(129, 13)
        Me.lblTotalEf.TabIndex = 22
        Me.lblTotalEf.Text = "Total Ef"
        Me.lblTotalEf.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTitEfectivo
        '
        Me.lblTitEfectivo.AutoSize = True
        Me.lblTitEfectivo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitEfectivo.Location = New System.Drawing.Point(8, 0)
        Me.lblTitEfectivo.Name = "lblTitEfectivo"
        Me.lblTitEfectivo.Size = New System.Drawing.Size(60, 13)
        Me.lblTitEfectivo.TabIndex = 23
        Me.lblTitEfectivo.Text = "Efectivo"
        '
        'dgvLineas
        '
        Me.dgvLineas.AllowUserToAddRows = False
        Me.dgvLineas.AllowUserToDeleteRows = False
        Me.dgvLineas.AllowUserToOrderColumns = True
        Me.dgvLineas.AllowUserToResizeRows = False
        Me.dgvLineas.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvLineas.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.dgvLineas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvLineas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.detalleDataGridView, Me.comprobanteDataGridView, Me.importeDataGridView})
        Me.dgvLineas.ContextMenuStrip = Me.cmsCheque
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvLineas.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvLineas.Location = New System.Drawing.Point(11, 35)
        Me.dgvLineas.Name = "dgvLineas"
        Me.dgvLineas.ReadOnly = True
        Me.dgvLineas.RowHeadersVisible = False
        Me.dgvLineas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvLineas.Size = New System.Drawing.Size(594, 74)
        Me.dgvLineas.TabIndex = 43
        '
        'detalleDataGridView
        '
        Me.detalleDataGridView.DataPropertyName = "v_comprobante"
        Me.detalleDataGridView.HeaderText = "Nro"
        Me.detalleDataGridView.Name = "detalleDataGridView"
        Me.detalleDataGridView.ReadOnly = True
        Me.detalleDataGridView.Width = 160
        '
        'comprobanteDataGridView
        '
        Me.comprobanteDataGridView.DataPropertyName = "v_detalle"
        Me.comprobanteDataGridView.HeaderText = "Detalle"
        Me.comprobanteDataGridView.Name = "comprobanteDataGridView"
        Me.comprobanteDataGridView.ReadOnly = True
        '
        'importeDataGridView
        '
        Me.importeDataGridView.DataPropertyName = "importe"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "N2"
        DataGridViewCellStyle7.NullValue = Nothing
        Me.importeDataGridView.DefaultCellStyle = DataGridViewCellStyle7
        Me.importeDataGridView.HeaderText = "Importe"
        Me.importeDataGridView.Name = "importeDataGridView"
        Me.importeDataGridView.ReadOnly = True
        '
        'flpSubtotalesComprob
        '
        Me.flpSubtotalesComprob.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flpSubtotalesComprob.Controls.Add(Me.lblTotalVales)
        Me.flpSubtotalesComprob.Controls.Add(Me.lblTotalCup)
        Me.flpSubtotalesComprob.Controls.Add(Me.lblTotalCheq)
        Me.flpSubtotalesComprob.Controls.Add(Me.lblTotalTransfARendir)
        Me.flpSubtotalesComprob.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flpSubtotalesComprob.Location = New System.Drawing.Point(305, 115)
        Me.flpSubtotalesComprob.Name = "flpSubtotalesComprob"
        Me.flpSubtotalesComprob.Size = New System.Drawing.Size(300, 57)
        Me.flpSubtotalesComprob.TabIndex = 51
        '
        'lblTotalVales
        '
        Me.lblTotalVales.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalVales.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalVales.Location = New System.Drawing.Point(3, 0)
        Me.lblTotalVales.Name = "lblTotalVales"
        Me.lblTotalVales.Size = New System.Drawing.Size(300, 13)
        Me.lblTotalVales.TabIndex = 47
        Me.lblTotalVales.Text = "Total Vales"
        Me.lblTotalVales.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalCup
        '
        Me.lblTotalCup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalCup.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalCup.Location = New System.Drawing.Point(3, 13)
        Me.lblTotalCup.Name = "lblTotalCup"
        Me.lblTotalCup.Size = New System.Drawing.Size(300, 13)
        Me.lblTotalCup.TabIndex = 46
        Me.lblTotalCup.Text = "Total Cupones"
        Me.lblTotalCup.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalCheq
        '
        Me.lblTotalCheq.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalCheq.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalCheq.Location = New System.Drawing.Point(3, 26)
        Me.lblTotalCheq.Name = "lblTotalCheq"
        Me.lblTotalCheq.Size = New System.Drawing.Size(300, 13)
        Me.lblTotalCheq.TabIndex = 45
        Me.lblTotalCheq.Text = "Total Cheques"
        Me.lblTotalCheq.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'flpBuscarComprob
        '
        Me.flpBuscarComprob.Controls.Add(Me.btnBuscarCheques)
        Me.flpBuscarComprob.Controls.Add(Me.btnBuscarCupones)
        Me.flpBuscarComprob.Controls.Add(Me.btnBuscarVales)
        Me.flpBuscarComprob.Controls.Add(Me.btnBuscarTransARendir)
        Me.flpBuscarComprob.Location = New System.Drawing.Point(8, 3)
        Me.flpBuscarComprob.Name = "flpBuscarComprob"
        Me.flpBuscarComprob.Size = New System.Drawing.Size(431, 29)
        Me.flpBuscarComprob.TabIndex = 50
        '
        'btnBuscarCheques
        '
        Me.btnBuscarCheques.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBuscarCheques.Image = CType(resources.GetObject("btnBuscarCheques.Image"), System.Drawing.Image)
        Me.btnBuscarCheques.Location = New System.Drawing.Point(3, 3)
        Me.btnBuscarCheques.Name = "btnBuscarCheques"
        Me.btnBuscarCheques.Size = New System.Drawing.Size(92, 23)
        Me.btnBuscarCheques.TabIndex = 44
        Me.btnBuscarCheques.Text = "Cheques"
        Me.btnBuscarCheques.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnBuscarCheques.UseVisualStyleBackColor = True
        '
        'btnBuscarCupones
        '
        Me.btnBuscarCupones.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBuscarCupones.Image = CType(resources.GetObject("btnBuscarCupones.Image"), System.Drawing.Image)
        Me.btnBuscarCupones.Location = New System.Drawing.Point(101, 3)
        Me.btnBuscarCupones.Name = "btnBuscarCupones"
        Me.btnBuscarCupones.Size = New System.Drawing.Size(92, 23)
        Me.btnBuscarCupones.TabIndex = 49
        Me.btnBuscarCupones.Text = "Cupones"
        Me.btnBuscarCupones.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnBuscarCupones.UseVisualStyleBackColor = True
        '
        'btnBuscarVales
        '
        Me.btnBuscarVales.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBuscarVales.Image = CType(resources.GetObject("btnBuscarVales.Image"), System.Drawing.Image)
        Me.btnBuscarVales.Location = New System.Drawing.Point(199, 3)
        Me.btnBuscarVales.Name = "btnBuscarVales"
        Me.btnBuscarVales.Size = New System.Drawing.Size(92, 23)
        Me.btnBuscarVales.TabIndex = 48
        Me.btnBuscarVales.Text = "Vales"
        Me.btnBuscarVales.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnBuscarVales.UseVisualStyleBackColor = True
        '
        'btoCancelar
        '
        Me.btoCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btoCancelar.ForeColor = System.Drawing.Color.Black
        Me.btoCancelar.Location = New System.Drawing.Point(530, 5)
        Me.btoCancelar.Name = "btoCancelar"
        Me.btoCancelar.Size = New System.Drawing.Size(75, 23)
        Me.btoCancelar.TabIndex = 38
        Me.btoCancelar.Text = "Cancelar"
        Me.btoCancelar.UseVisualStyleBackColor = True
        '
        'lblTotal
        '
        Me.lblTotal.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTotal.Location = New System.Drawing.Point(9, 9)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(261, 26)
        Me.lblTotal.TabIndex = 39
        Me.lblTotal.Text = "Total: $0,00"
        '
        'btoAceptar
        '
        Me.btoAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btoAceptar.ForeColor = System.Drawing.Color.Black
        Me.btoAceptar.Location = New System.Drawing.Point(449, 5)
        Me.btoAceptar.Name = "btoAceptar"
        Me.btoAceptar.Size = New System.Drawing.Size(75, 23)
        Me.btoAceptar.TabIndex = 37
        Me.btoAceptar.Text = "Guardar"
        Me.btoAceptar.UseVisualStyleBackColor = True
        '
        'ttpGlobo
        '
        Me.ttpGlobo.AutomaticDelay = 0
        Me.ttpGlobo.AutoPopDelay = 10000
        Me.ttpGlobo.InitialDelay = 0
        Me.ttpGlobo.IsBalloon = True
        Me.ttpGlobo.ReshowDelay = 0
        '
        'erpError
        '
        Me.erpError.ContainerControl = Me
        '
        'btnBuscarTransARendir
        '
        Me.btnBuscarTransARendir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBuscarTransARendir.Image = CType(resources.GetObject("btnBuscarTransARendir.Image"), System.Drawing.Image)
        Me.btnBuscarTransARendir.Location = New System.Drawing.Point(297, 3)
        Me.btnBuscarTransARendir.Name = "btnBuscarTransARendir"
        Me.btnBuscarTransARendir.Size = New System.Drawing.Size(124, 23)
        Me.btnBuscarTransARendir.TabIndex = 50
        Me.btnBuscarTransARendir.Text = "Transf. A Rendir"
        Me.btnBuscarTransARendir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnBuscarTransARendir.UseVisualStyleBackColor = True
        '
        'lblTotalTransfARendir
        '
        Me.lblTotalTransfARendir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalTransfARendir.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalTransfARendir.Location = New System.Drawing.Point(3, 39)
        Me.lblTotalTransfARendir.Name = "lblTotalTransfARendir"
        Me.lblTotalTransfARendir.Size = New System.Drawing.Size(300, 13)
        Me.lblTotalTransfARendir.TabIndex = 48
        Me.lblTotalTransfARendir.Text = "Total Transf. A Rendir"
        Me.lblTotalTransfARendir.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FrmTransferenciaTodo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(618, 520)
        Me.Controls.Add(Me.spcTodo)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FrmTransferenciaTodo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Transferencia de Caja"
        Me.cmsCheque.ResumeLayout(False)
        Me.cmsCupones.ResumeLayout(False)
        Me.spcTodo.Panel1.ResumeLayout(False)
        Me.spcTodo.Panel2.ResumeLayout(False)
        CType(Me.spcTodo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcTodo.ResumeLayout(False)
        Me.grpCabecera.ResumeLayout(False)
        Me.spcCabecera.Panel1.ResumeLayout(False)
        Me.spcCabecera.Panel1.PerformLayout()
        Me.spcCabecera.Panel2.ResumeLayout(False)
        Me.spcCabecera.Panel2.PerformLayout()
        CType(Me.spcCabecera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcCabecera.ResumeLayout(False)
        CType(Me.pbxAutorizarSinCaja, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcCuerpo.Panel1.ResumeLayout(False)
        Me.spcCuerpo.Panel2.ResumeLayout(False)
        CType(Me.spcCuerpo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcCuerpo.ResumeLayout(False)
        Me.spcTransferir.Panel1.ResumeLayout(False)
        Me.spcTransferir.Panel1.PerformLayout()
        Me.spcTransferir.Panel2.ResumeLayout(False)
        CType(Me.spcTransferir, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcTransferir.ResumeLayout(False)
        CType(Me.dgvEfectivo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsEfectivo.ResumeLayout(False)
        CType(Me.dgvLineas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.flpSubtotalesComprob.ResumeLayout(False)
        Me.flpBuscarComprob.ResumeLayout(False)
        CType(Me.erpError, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmsCheque As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnQuitarLinea As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsCupones As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnQuitarCupon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents spcTodo As System.Windows.Forms.SplitContainer
    Friend WithEvents lblTitEfectivo As System.Windows.Forms.Label
    Friend WithEvents lblTotalEf As System.Windows.Forms.Label
    Friend WithEvents dgvEfectivo As System.Windows.Forms.DataGridView
    Friend WithEvents spcCuerpo As System.Windows.Forms.SplitContainer
    Friend WithEvents btoCancelar As System.Windows.Forms.Button
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents btoAceptar As System.Windows.Forms.Button
    Friend WithEvents ttpGlobo As System.Windows.Forms.ToolTip
    Friend WithEvents spcTransferir As System.Windows.Forms.SplitContainer
    Friend WithEvents lblLeyendaEfectivo As System.Windows.Forms.Label
    Friend WithEvents erpError As System.Windows.Forms.ErrorProvider
    Friend WithEvents grpCabecera As System.Windows.Forms.GroupBox
    Friend WithEvents spcCabecera As System.Windows.Forms.SplitContainer
    Friend WithEvents cbxDestino As System.Windows.Forms.ComboBox
    Friend WithEvents lblFechaHora As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblSucOrigen As System.Windows.Forms.Label
    Friend WithEvents lblPrefijoNroTransf As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtComprobante As System.Windows.Forms.TextBox
    Friend WithEvents cbxCajaDestino As System.Windows.Forms.ComboBox
    Friend WithEvents lblTitCajaOrigen As System.Windows.Forms.Label
    Friend WithEvents lblCajaOrigen As System.Windows.Forms.Label
    Friend WithEvents lblTitCajaDestino As System.Windows.Forms.Label
    Friend WithEvents btnBuscarVales As System.Windows.Forms.Button
    Friend WithEvents btnBuscarCupones As System.Windows.Forms.Button
    Friend WithEvents btnBuscarCheques As System.Windows.Forms.Button
    Friend WithEvents lblTotalCheq As System.Windows.Forms.Label
    Friend WithEvents lblTotalCup As System.Windows.Forms.Label
    Friend WithEvents lblTotalVales As System.Windows.Forms.Label
    Friend WithEvents dgvLineas As System.Windows.Forms.DataGridView
    Friend WithEvents detalleDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents comprobanteDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents importeDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents flpBuscarComprob As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents flpSubtotalesComprob As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pbxAutorizarSinCaja As System.Windows.Forms.PictureBox
    Friend WithEvents cbxCajaOrigen As System.Windows.Forms.ComboBox
    Friend WithEvents colEfDetalle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEfSaldo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEfFondoCaja As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEfTransfPend As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEfImporte As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEfDenominaciones As System.Windows.Forms.DataGridViewLinkColumn
    Friend WithEvents colEfBilletes As System.Windows.Forms.DataGridViewLinkColumn
    Friend WithEvents cmsEfectivo As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnEfAgregar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnDesbloquearTotales As System.Windows.Forms.Button
    Friend WithEvents txtObservaciones As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnBuscarTransARendir As Button
    Friend WithEvents lblTotalTransfARendir As Label
End Class
