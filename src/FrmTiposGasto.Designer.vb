<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTiposGasto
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
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTiposGasto))
        Me.pnlGastoTipo = New System.Windows.Forms.Panel()
        Me.cbxCentroCostos = New System.Windows.Forms.ComboBox()
        Me.cbxPertenece = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblCuenta = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtGastoTipo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Administrar = New System.Windows.Forms.ToolStrip()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.txtGastoTipoBusq = New System.Windows.Forms.ToolStripTextBox()
        Me.tsGastoTipo = New System.Windows.Forms.ToolStrip()
        Me.dgvGastoTipo = New System.Windows.Forms.DataGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkBaja = New System.Windows.Forms.CheckBox()
        Me.profesionDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.perteneceDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cuentaIDDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EstadoFila = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvColBaja = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.btnNuevo = New System.Windows.Forms.ToolStripButton()
        Me.btnModificar = New System.Windows.Forms.ToolStripButton()
        Me.btnEliminar = New System.Windows.Forms.ToolStripButton()
        Me.btnGuardar = New System.Windows.Forms.ToolStripButton()
        Me.btnCancelar = New System.Windows.Forms.ToolStripButton()
        Me.btnBuscarCuenta = New System.Windows.Forms.Button()
        Me.btnBuscar = New System.Windows.Forms.ToolStripButton()
        Me.pnlGastoTipo.SuspendLayout()
        Me.Administrar.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsGastoTipo.SuspendLayout()
        CType(Me.dgvGastoTipo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlGastoTipo
        '
        Me.pnlGastoTipo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlGastoTipo.Controls.Add(Me.chkBaja)
        Me.pnlGastoTipo.Controls.Add(Me.cbxCentroCostos)
        Me.pnlGastoTipo.Controls.Add(Me.cbxPertenece)
        Me.pnlGastoTipo.Controls.Add(Me.Label4)
        Me.pnlGastoTipo.Controls.Add(Me.Label3)
        Me.pnlGastoTipo.Controls.Add(Me.btnBuscarCuenta)
        Me.pnlGastoTipo.Controls.Add(Me.lblCuenta)
        Me.pnlGastoTipo.Controls.Add(Me.Label2)
        Me.pnlGastoTipo.Controls.Add(Me.txtGastoTipo)
        Me.pnlGastoTipo.Controls.Add(Me.Label1)
        Me.pnlGastoTipo.Location = New System.Drawing.Point(3, 28)
        Me.pnlGastoTipo.Name = "pnlGastoTipo"
        Me.pnlGastoTipo.Size = New System.Drawing.Size(627, 89)
        Me.pnlGastoTipo.TabIndex = 44
        '
        'cbxCentroCostos
        '
        Me.cbxCentroCostos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxCentroCostos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxCentroCostos.DropDownWidth = 280
        Me.cbxCentroCostos.FormattingEnabled = True
        Me.cbxCentroCostos.Location = New System.Drawing.Point(122, 59)
        Me.cbxCentroCostos.Name = "cbxCentroCostos"
        Me.cbxCentroCostos.Size = New System.Drawing.Size(377, 21)
        Me.cbxCentroCostos.TabIndex = 4
        '
        'cbxPertenece
        '
        Me.cbxPertenece.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxPertenece.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxPertenece.DropDownWidth = 240
        Me.cbxPertenece.FormattingEnabled = True
        Me.cbxPertenece.Location = New System.Drawing.Point(122, 32)
        Me.cbxPertenece.Name = "cbxPertenece"
        Me.cbxPertenece.Size = New System.Drawing.Size(316, 21)
        Me.cbxPertenece.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(4, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(112, 13)
        Me.Label4.TabIndex = 163
        Me.Label4.Text = "Centro de Costos:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(80, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 13)
        Me.Label3.TabIndex = 163
        Me.Label3.Text = "Tipo:"
        '
        'lblCuenta
        '
        Me.lblCuenta.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCuenta.AutoEllipsis = True
        Me.lblCuenta.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCuenta.ForeColor = System.Drawing.Color.White
        Me.lblCuenta.Location = New System.Drawing.Point(505, 35)
        Me.lblCuenta.Name = "lblCuenta"
        Me.lblCuenta.Size = New System.Drawing.Size(77, 13)
        Me.lblCuenta.TabIndex = 55
        Me.lblCuenta.Text = "44000030"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(446, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 55
        Me.Label2.Text = "Cuenta:"
        '
        'txtGastoTipo
        '
        Me.txtGastoTipo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGastoTipo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtGastoTipo.Location = New System.Drawing.Point(122, 7)
        Me.txtGastoTipo.Name = "txtGastoTipo"
        Me.txtGastoTipo.Size = New System.Drawing.Size(492, 20)
        Me.txtGastoTipo.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(38, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 54
        Me.Label1.Text = "Descripción:"
        '
        'Administrar
        '
        Me.Administrar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNuevo, Me.btnModificar, Me.btnEliminar, Me.btnGuardar, Me.btnCancelar})
        Me.Administrar.Location = New System.Drawing.Point(0, 0)
        Me.Administrar.Name = "Administrar"
        Me.Administrar.Size = New System.Drawing.Size(633, 25)
        Me.Administrar.TabIndex = 162
        Me.Administrar.Text = "ToolStrip1"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(69, 22)
        Me.ToolStripLabel1.Text = "Descripción"
        '
        'txtGastoTipoBusq
        '
        Me.txtGastoTipoBusq.Name = "txtGastoTipoBusq"
        Me.txtGastoTipoBusq.Size = New System.Drawing.Size(150, 25)
        ' Mono sizes a tool-strip text box by its text: the minimum keeps the width above.
        Me.txtGastoTipoBusq.TextBox.MinimumSize = Me.txtGastoTipoBusq.Size
        '
        'tsGastoTipo
        '
        Me.tsGastoTipo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.txtGastoTipoBusq, Me.btnBuscar})
        Me.tsGastoTipo.Location = New System.Drawing.Point(0, 0)
        Me.tsGastoTipo.Name = "tsGastoTipo"
        Me.tsGastoTipo.Size = New System.Drawing.Size(633, 25)
        Me.tsGastoTipo.TabIndex = 1
        Me.tsGastoTipo.Text = "ToolStrip1"
        '
        'dgvGastoTipo
        '
        Me.dgvGastoTipo.AllowUserToAddRows = False
        Me.dgvGastoTipo.AllowUserToDeleteRows = False
        Me.dgvGastoTipo.AllowUserToOrderColumns = True
        Me.dgvGastoTipo.AllowUserToResizeRows = False
        Me.dgvGastoTipo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvGastoTipo.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvGastoTipo.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgvGastoTipo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvGastoTipo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.profesionDataGridView, Me.perteneceDataGridView, Me.cuentaIDDataGridView, Me.EstadoFila, Me.dgvColBaja})
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvGastoTipo.DefaultCellStyle = DataGridViewCellStyle9
        Me.dgvGastoTipo.Location = New System.Drawing.Point(0, 28)
        Me.dgvGastoTipo.Name = "dgvGastoTipo"
        Me.dgvGastoTipo.ReadOnly = True
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvGastoTipo.RowHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.dgvGastoTipo.RowHeadersVisible = False
        Me.dgvGastoTipo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvGastoTipo.Size = New System.Drawing.Size(633, 315)
        Me.dgvGastoTipo.TabIndex = 45
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.Administrar)
        Me.Panel2.Controls.Add(Me.pnlGastoTipo)
        Me.Panel2.Location = New System.Drawing.Point(0, 346)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(633, 120)
        Me.Panel2.TabIndex = 163
        '
        'chkBaja
        '
        Me.chkBaja.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkBaja.AutoSize = True
        Me.chkBaja.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBaja.ForeColor = System.Drawing.Color.White
        Me.chkBaja.Location = New System.Drawing.Point(563, 62)
        Me.chkBaja.Name = "chkBaja"
        Me.chkBaja.Size = New System.Drawing.Size(51, 17)
        Me.chkBaja.TabIndex = 164
        Me.chkBaja.Text = "Baja"
        Me.chkBaja.UseVisualStyleBackColor = True
        '
        'profesionDataGridView
        '
        Me.profesionDataGridView.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.profesionDataGridView.DataPropertyName = "descripcion"
        Me.profesionDataGridView.HeaderText = "Nombre"
        Me.profesionDataGridView.Name = "profesionDataGridView"
        Me.profesionDataGridView.ReadOnly = True
        Me.profesionDataGridView.Width = 69
        '
        'perteneceDataGridView
        '
        Me.perteneceDataGridView.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.perteneceDataGridView.DataPropertyName = "pertenece"
        Me.perteneceDataGridView.HeaderText = "Pertenece"
        Me.perteneceDataGridView.Name = "perteneceDataGridView"
        Me.perteneceDataGridView.ReadOnly = True
        Me.perteneceDataGridView.Width = 81
        '
        'cuentaIDDataGridView
        '
        Me.cuentaIDDataGridView.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.cuentaIDDataGridView.DataPropertyName = "cuenta_id"
        Me.cuentaIDDataGridView.HeaderText = "NroCuenta"
        Me.cuentaIDDataGridView.Name = "cuentaIDDataGridView"
        Me.cuentaIDDataGridView.ReadOnly = True
        Me.cuentaIDDataGridView.Width = 83
        '
        'EstadoFila
        '
        Me.EstadoFila.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.EstadoFila.DataPropertyName = "Cuenta_Descripcion"
        Me.EstadoFila.HeaderText = "Cuenta"
        Me.EstadoFila.Name = "EstadoFila"
        Me.EstadoFila.ReadOnly = True
        Me.EstadoFila.Width = 66
        '
        'dgvColBaja
        '
        Me.dgvColBaja.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.dgvColBaja.DataPropertyName = "baja"
        Me.dgvColBaja.HeaderText = "Baja"
        Me.dgvColBaja.Name = "dgvColBaja"
        Me.dgvColBaja.ReadOnly = True
        Me.dgvColBaja.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvColBaja.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.dgvColBaja.Width = 53
        '
        'btnNuevo
        '
        Me.btnNuevo.ForeColor = System.Drawing.Color.Black
        Me.btnNuevo.Image = CType(resources.GetObject("btnNuevo.Image"), System.Drawing.Image)
        Me.btnNuevo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNuevo.Name = "btnNuevo"
        Me.btnNuevo.Size = New System.Drawing.Size(62, 22)
        Me.btnNuevo.Text = "&Nuevo"
        '
        'btnModificar
        '
        Me.btnModificar.ForeColor = System.Drawing.Color.Black
        Me.btnModificar.Image = CType(resources.GetObject("btnModificar.Image"), System.Drawing.Image)
        Me.btnModificar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnModificar.Name = "btnModificar"
        Me.btnModificar.Size = New System.Drawing.Size(78, 22)
        Me.btnModificar.Text = "&Modificar"
        '
        'btnEliminar
        '
        Me.btnEliminar.Image = CType(resources.GetObject("btnEliminar.Image"), System.Drawing.Image)
        Me.btnEliminar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEliminar.Name = "btnEliminar"
        Me.btnEliminar.Size = New System.Drawing.Size(70, 22)
        Me.btnEliminar.Text = "&Eliminar"
        '
        'btnGuardar
        '
        Me.btnGuardar.ForeColor = System.Drawing.Color.Black
        Me.btnGuardar.Image = CType(resources.GetObject("btnGuardar.Image"), System.Drawing.Image)
        Me.btnGuardar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(69, 22)
        Me.btnGuardar.Text = "&Guardar"
        '
        'btnCancelar
        '
        Me.btnCancelar.ForeColor = System.Drawing.Color.Black
        Me.btnCancelar.Image = CType(resources.GetObject("btnCancelar.Image"), System.Drawing.Image)
        Me.btnCancelar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(73, 22)
        Me.btnCancelar.Text = "&Cancelar"
        '
        'btnBuscarCuenta
        '
        Me.btnBuscarCuenta.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBuscarCuenta.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBuscarCuenta.ForeColor = System.Drawing.Color.Black
        Me.btnBuscarCuenta.Image = CType(resources.GetObject("btnBuscarCuenta.Image"), System.Drawing.Image)
        Me.btnBuscarCuenta.Location = New System.Drawing.Point(588, 28)
        Me.btnBuscarCuenta.Name = "btnBuscarCuenta"
        Me.btnBuscarCuenta.Size = New System.Drawing.Size(26, 26)
        Me.btnBuscarCuenta.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.btnBuscarCuenta, "Buscar Cuenta")
        Me.btnBuscarCuenta.UseVisualStyleBackColor = True
        '
        'btnBuscar
        '
        Me.btnBuscar.Image = CType(resources.GetObject("btnBuscar.Image"), System.Drawing.Image)
        Me.btnBuscar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBuscar.Name = "btnBuscar"
        Me.btnBuscar.Size = New System.Drawing.Size(62, 22)
        Me.btnBuscar.Text = "Buscar"
        '
        'FrmTiposGasto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(633, 470)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.dgvGastoTipo)
        Me.Controls.Add(Me.tsGastoTipo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(370, 400)
        Me.Name = "FrmTiposGasto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tipos de Gastos"
        Me.pnlGastoTipo.ResumeLayout(False)
        Me.pnlGastoTipo.PerformLayout()
        Me.Administrar.ResumeLayout(False)
        Me.Administrar.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsGastoTipo.ResumeLayout(False)
        Me.tsGastoTipo.PerformLayout()
        CType(Me.dgvGastoTipo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents pnlGastoTipo As Panel
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents tsGastoTipo As ToolStrip
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents txtGastoTipoBusq As ToolStripTextBox
    Friend WithEvents btnBuscar As ToolStripButton
    Friend WithEvents txtGastoTipo As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents btnBuscarCuenta As Button
    Friend WithEvents dgvGastoTipo As DataGridView
    Friend WithEvents Administrar As ToolStrip
    Friend WithEvents btnNuevo As ToolStripButton
    Friend WithEvents btnModificar As ToolStripButton
    Friend WithEvents btnGuardar As ToolStripButton
    Friend WithEvents btnCancelar As ToolStripButton
    Friend WithEvents cbxPertenece As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents btnEliminar As ToolStripButton
    Friend WithEvents cbxCentroCostos As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents lblCuenta As Label
    Friend WithEvents chkBaja As CheckBox
    Friend WithEvents profesionDataGridView As DataGridViewTextBoxColumn
    Friend WithEvents perteneceDataGridView As DataGridViewTextBoxColumn
    Friend WithEvents cuentaIDDataGridView As DataGridViewTextBoxColumn
    Friend WithEvents EstadoFila As DataGridViewTextBoxColumn
    Friend WithEvents dgvColBaja As DataGridViewCheckBoxColumn
End Class
