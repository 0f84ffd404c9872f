<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFiscal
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFiscal))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.gbxFiscal = New System.Windows.Forms.GroupBox()
        Me.chkVerSoloPuertosDisponibles = New System.Windows.Forms.CheckBox()
        Me.cbxPuertoSerie = New System.Windows.Forms.ComboBox()
        Me.cbxVelocidad = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cbxModelo = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbxMarca = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkBaja = New System.Windows.Forms.CheckBox()
        Me.cbxPtoVta = New System.Windows.Forms.ComboBox()
        Me.txtNumero = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tsABM = New System.Windows.Forms.ToolStrip()
        Me.btnAgregar = New System.Windows.Forms.ToolStripButton()
        Me.btnModificar = New System.Windows.Forms.ToolStripButton()
        Me.btnGuardar = New System.Windows.Forms.ToolStripButton()
        Me.btnCancelar = New System.Windows.Forms.ToolStripButton()
        Me.dgvFiscal = New System.Windows.Forms.DataGridView()
        Me.colNombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNumero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSucursal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsFiscal = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnPredeterminada = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsBuscar = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.txtNombreBus = New System.Windows.Forms.ToolStripTextBox()
        Me.btnBuscar = New System.Windows.Forms.ToolStripButton()
        Me.erpError = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.erpWarning = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.gbxFiscal.SuspendLayout()
        Me.tsABM.SuspendLayout()
        CType(Me.dgvFiscal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsFiscal.SuspendLayout()
        Me.tsBuscar.SuspendLayout()
        CType(Me.erpError, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.erpWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbxFiscal
        '
        Me.gbxFiscal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxFiscal.Controls.Add(Me.chkVerSoloPuertosDisponibles)
        Me.gbxFiscal.Controls.Add(Me.cbxPuertoSerie)
        Me.gbxFiscal.Controls.Add(Me.cbxVelocidad)
        Me.gbxFiscal.Controls.Add(Me.Label7)
        Me.gbxFiscal.Controls.Add(Me.Label6)
        Me.gbxFiscal.Controls.Add(Me.cbxModelo)
        Me.gbxFiscal.Controls.Add(Me.Label5)
        Me.gbxFiscal.Controls.Add(Me.cbxMarca)
        Me.gbxFiscal.Controls.Add(Me.Label4)
        Me.gbxFiscal.Controls.Add(Me.chkBaja)
        Me.gbxFiscal.Controls.Add(Me.cbxPtoVta)
        Me.gbxFiscal.Controls.Add(Me.txtNumero)
        Me.gbxFiscal.Controls.Add(Me.Label3)
        Me.gbxFiscal.Controls.Add(Me.Label2)
        Me.gbxFiscal.Controls.Add(Me.txtNombre)
        Me.gbxFiscal.Controls.Add(Me.Label1)
        Me.gbxFiscal.ForeColor = System.Drawing.Color.White
        Me.gbxFiscal.Location = New System.Drawing.Point(12, 239)
        Me.gbxFiscal.Name = "gbxFiscal"
        Me.gbxFiscal.Size = New System.Drawing.Size(509, 198)
        Me.gbxFiscal.TabIndex = 3
        Me.gbxFiscal.TabStop = False
        Me.gbxFiscal.Text = "Controladora Fiscal"
        '
        'chkVerSoloPuertosDisponibles
        '
        Me.chkVerSoloPuertosDisponibles.Location = New System.Drawing.Point(382, 74)
        Me.chkVerSoloPuertosDisponibles.Name = "chkVerSoloPuertosDisponibles"
        Me.chkVerSoloPuertosDisponibles.Size = New System.Drawing.Size(121, 44)
        Me.chkVerSoloPuertosDisponibles.TabIndex = 16
        Me.chkVerSoloPuertosDisponibles.Text = "Ver Solo Puertos Disponibles"
        Me.chkVerSoloPuertosDisponibles.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkVerSoloPuertosDisponibles.UseVisualStyleBackColor = True
        '
        'cbxPuertoSerie
        '
        Me.cbxPuertoSerie.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxPuertoSerie.FormattingEnabled = True
        Me.erpWarning.SetIconAlignment(Me.cbxPuertoSerie, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.cbxPuertoSerie.Location = New System.Drawing.Point(399, 124)
        Me.cbxPuertoSerie.Name = "cbxPuertoSerie"
        Me.cbxPuertoSerie.Size = New System.Drawing.Size(104, 21)
        Me.cbxPuertoSerie.TabIndex = 15
        '
        'cbxVelocidad
        '
        Me.cbxVelocidad.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxVelocidad.FormattingEnabled = True
        Me.erpWarning.SetIconAlignment(Me.cbxVelocidad, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.cbxVelocidad.Location = New System.Drawing.Point(399, 156)
        Me.cbxVelocidad.Name = "cbxVelocidad"
        Me.cbxVelocidad.Size = New System.Drawing.Size(104, 21)
        Me.cbxVelocidad.TabIndex = 14
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(345, 127)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(49, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Puerto:"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(337, 159)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(57, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Baudios:"
        '
        'cbxModelo
        '
        Me.cbxModelo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxModelo.FormattingEnabled = True
        Me.cbxModelo.Items.AddRange(New Object() {"NINGUNO", "EPSON", "HASAR"})
        Me.cbxModelo.Location = New System.Drawing.Point(96, 156)
        Me.cbxModelo.Name = "cbxModelo"
        Me.cbxModelo.Size = New System.Drawing.Size(232, 21)
        Me.cbxModelo.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(33, 159)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Modelo:"
        '
        'cbxMarca
        '
        Me.cbxMarca.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxMarca.FormattingEnabled = True
        Me.cbxMarca.Items.AddRange(New Object() {"NINGUNO", "EPSON", "HASAR"})
        Me.cbxMarca.Location = New System.Drawing.Point(96, 129)
        Me.cbxMarca.Name = "cbxMarca"
        Me.cbxMarca.Size = New System.Drawing.Size(232, 21)
        Me.cbxMarca.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(33, 132)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Marca:"
        '
        'chkBaja
        '
        Me.chkBaja.AutoSize = True
        Me.chkBaja.Location = New System.Drawing.Point(96, 102)
        Me.chkBaja.Name = "chkBaja"
        Me.chkBaja.Size = New System.Drawing.Size(183, 17)
        Me.chkBaja.TabIndex = 6
        Me.chkBaja.Text = "Controladora Fiscal de baja"
        Me.chkBaja.UseVisualStyleBackColor = True
        '
        'cbxPtoVta
        '
        Me.cbxPtoVta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxPtoVta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxPtoVta.FormattingEnabled = True
        Me.cbxPtoVta.Location = New System.Drawing.Point(96, 74)
        Me.cbxPtoVta.Name = "cbxPtoVta"
        Me.cbxPtoVta.Size = New System.Drawing.Size(232, 21)
        Me.cbxPtoVta.TabIndex = 5
        '
        'txtNumero
        '
        Me.txtNumero.Location = New System.Drawing.Point(96, 47)
        Me.txtNumero.Name = "txtNumero"
        Me.txtNumero.Size = New System.Drawing.Size(92, 21)
        Me.txtNumero.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(23, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Punto Vta:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(33, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Número:"
        '
        'txtNombre
        '
        Me.txtNombre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNombre.Location = New System.Drawing.Point(96, 20)
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(232, 21)
        Me.txtNombre.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(33, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Nombre:"
        '
        'tsABM
        '
        Me.tsABM.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tsABM.AutoSize = False
        Me.tsABM.Dock = System.Windows.Forms.DockStyle.None
        Me.tsABM.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAgregar, Me.btnModificar, Me.btnGuardar, Me.btnCancelar})
        Me.tsABM.Location = New System.Drawing.Point(0, 199)
        Me.tsABM.Name = "tsABM"
        Me.tsABM.Size = New System.Drawing.Size(533, 25)
        Me.tsABM.TabIndex = 2
        Me.tsABM.Text = "ToolStrip2"
        '
        'btnAgregar
        '
        Me.btnAgregar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAgregar.Image = CType(resources.GetObject("btnAgregar.Image"), System.Drawing.Image)
        Me.btnAgregar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAgregar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAgregar.Name = "btnAgregar"
        Me.btnAgregar.Size = New System.Drawing.Size(69, 22)
        Me.btnAgregar.Text = "Agregar"
        Me.btnAgregar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnModificar
        '
        Me.btnModificar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnModificar.Image = CType(resources.GetObject("btnModificar.Image"), System.Drawing.Image)
        Me.btnModificar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnModificar.Name = "btnModificar"
        Me.btnModificar.Size = New System.Drawing.Size(78, 22)
        Me.btnModificar.Text = "Modificar"
        Me.btnModificar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnGuardar
        '
        Me.btnGuardar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnGuardar.Image = CType(resources.GetObject("btnGuardar.Image"), System.Drawing.Image)
        Me.btnGuardar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(69, 22)
        Me.btnGuardar.Text = "Guardar"
        '
        'btnCancelar
        '
        Me.btnCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancelar.Image = CType(resources.GetObject("btnCancelar.Image"), System.Drawing.Image)
        Me.btnCancelar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(73, 22)
        Me.btnCancelar.Text = "Cancelar"
        '
        'dgvFiscal
        '
        Me.dgvFiscal.AllowUserToAddRows = False
        Me.dgvFiscal.AllowUserToDeleteRows = False
        Me.dgvFiscal.AllowUserToResizeRows = False
        Me.dgvFiscal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvFiscal.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgvFiscal.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFiscal.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colNombre, Me.colNumero, Me.colSucursal})
        Me.dgvFiscal.ContextMenuStrip = Me.cmsFiscal
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvFiscal.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvFiscal.Location = New System.Drawing.Point(0, 28)
        Me.dgvFiscal.MultiSelect = False
        Me.dgvFiscal.Name = "dgvFiscal"
        Me.dgvFiscal.ReadOnly = True
        Me.dgvFiscal.RowHeadersVisible = False
        Me.dgvFiscal.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFiscal.Size = New System.Drawing.Size(533, 168)
        Me.dgvFiscal.TabIndex = 1
        '
        'colNombre
        '
        Me.colNombre.DataPropertyName = "nombre"
        Me.colNombre.HeaderText = "Nombre"
        Me.colNombre.Name = "colNombre"
        Me.colNombre.ReadOnly = True
        Me.colNombre.Width = 200
        '
        'colNumero
        '
        Me.colNumero.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colNumero.DataPropertyName = "numero"
        Me.colNumero.HeaderText = "Número"
        Me.colNumero.Name = "colNumero"
        Me.colNumero.ReadOnly = True
        Me.colNumero.Width = 77
        '
        'colSucursal
        '
        Me.colSucursal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colSucursal.DataPropertyName = "v_Sucursal"
        Me.colSucursal.HeaderText = "Sucursal"
        Me.colSucursal.Name = "colSucursal"
        Me.colSucursal.ReadOnly = True
        Me.colSucursal.Width = 250
        '
        'cmsFiscal
        '
        Me.cmsFiscal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnPredeterminada})
        Me.cmsFiscal.Name = "cmsFiscal"
        Me.cmsFiscal.Size = New System.Drawing.Size(159, 26)
        '
        'btnPredeterminada
        '
        Me.btnPredeterminada.Image = CType(resources.GetObject("btnPredeterminada.Image"), System.Drawing.Image)
        Me.btnPredeterminada.Name = "btnPredeterminada"
        Me.btnPredeterminada.Size = New System.Drawing.Size(158, 22)
        Me.btnPredeterminada.Text = "Predeterminada"
        '
        'tsBuscar
        '
        Me.tsBuscar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.txtNombreBus, Me.btnBuscar})
        Me.tsBuscar.Location = New System.Drawing.Point(0, 0)
        Me.tsBuscar.Name = "tsBuscar"
        Me.tsBuscar.Size = New System.Drawing.Size(533, 25)
        Me.tsBuscar.TabIndex = 0
        Me.tsBuscar.Text = "ToolStrip1"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(54, 22)
        Me.ToolStripLabel1.Text = "Nombre:"
        '
        'txtNombreBus
        '
        Me.txtNombreBus.Name = "txtNombreBus"
        Me.txtNombreBus.Size = New System.Drawing.Size(100, 25)
        ' Mono sizes a tool-strip text box by its text: the minimum keeps the width above.
        Me.txtNombreBus.TextBox.MinimumSize = Me.txtNombreBus.Size
        '
        'btnBuscar
        '
        Me.btnBuscar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBuscar.Image = CType(resources.GetObject("btnBuscar.Image"), System.Drawing.Image)
        Me.btnBuscar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBuscar.Name = "btnBuscar"
        Me.btnBuscar.Size = New System.Drawing.Size(62, 22)
        Me.btnBuscar.Text = "Buscar"
        '
        'erpError
        '
        Me.erpError.ContainerControl = Me
        '
        'erpWarning
        '
        Me.erpWarning.ContainerControl = Me
        Me.erpWarning.Icon = CType(resources.GetObject("erpWarning.Icon"), System.Drawing.Icon)
        '
        'FrmFiscal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(533, 446)
        Me.Controls.Add(Me.gbxFiscal)
        Me.Controls.Add(Me.tsABM)
        Me.Controls.Add(Me.dgvFiscal)
        Me.Controls.Add(Me.tsBuscar)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FrmFiscal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Administrar Controladoras Fiscales"
        Me.gbxFiscal.ResumeLayout(False)
        Me.gbxFiscal.PerformLayout()
        Me.tsABM.ResumeLayout(False)
        Me.tsABM.PerformLayout()
        CType(Me.dgvFiscal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsFiscal.ResumeLayout(False)
        Me.tsBuscar.ResumeLayout(False)
        Me.tsBuscar.PerformLayout()
        CType(Me.erpError, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.erpWarning, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents gbxFiscal As System.Windows.Forms.GroupBox
    Friend WithEvents cbxPtoVta As System.Windows.Forms.ComboBox
    Friend WithEvents txtNumero As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tsABM As System.Windows.Forms.ToolStrip
    Friend WithEvents btnAgregar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnModificar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnGuardar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancelar As System.Windows.Forms.ToolStripButton
    Friend WithEvents dgvFiscal As System.Windows.Forms.DataGridView
    Friend WithEvents tsBuscar As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtNombreBus As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents btnBuscar As System.Windows.Forms.ToolStripButton
    Friend WithEvents Nombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colNumero As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSucursal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents erpError As System.Windows.Forms.ErrorProvider
    Friend WithEvents cmsFiscal As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnPredeterminada As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents colNombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkBaja As System.Windows.Forms.CheckBox
    Friend WithEvents cbxModelo As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cbxMarca As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbxVelocidad As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cbxPuertoSerie As System.Windows.Forms.ComboBox
    Friend WithEvents chkVerSoloPuertosDisponibles As System.Windows.Forms.CheckBox
    Friend WithEvents erpWarning As System.Windows.Forms.ErrorProvider
End Class
