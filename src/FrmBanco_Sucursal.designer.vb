<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBanco_Sucursal
    Inherits modEntidad.FrmEntidad

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmBanco_Sucursal))
        Me.dgvCuenta = New System.Windows.Forms.DataGridView()
        Me.CuentaNro = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CuentaTipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EmpresaDgv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMonto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsCuentas = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnAgregarCuenta = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnModificarCuenta = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnEliminarCuenta = New System.Windows.Forms.ToolStripMenuItem()
        Me.erpError = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.lblNumero = New System.Windows.Forms.Label()
        Me.txtNumero = New System.Windows.Forms.TextBox()
        Me.btnBajaCuenta = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.dgvCuenta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsCuentas.SuspendLayout()
        CType(Me.erpError, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvCuenta
        '
        Me.dgvCuenta.AllowUserToAddRows = False
        Me.dgvCuenta.AllowUserToDeleteRows = False
        Me.dgvCuenta.AllowUserToResizeRows = False
        Me.dgvCuenta.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvCuenta.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvCuenta.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvCuenta.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCuenta.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CuentaNro, Me.CuentaTipo, Me.EmpresaDgv, Me.colMonto})
        Me.dgvCuenta.ContextMenuStrip = Me.cmsCuentas
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvCuenta.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvCuenta.Location = New System.Drawing.Point(436, 44)
        Me.dgvCuenta.MultiSelect = False
        Me.dgvCuenta.Name = "dgvCuenta"
        Me.dgvCuenta.ReadOnly = True
        Me.dgvCuenta.RowHeadersVisible = False
        Me.dgvCuenta.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCuenta.Size = New System.Drawing.Size(321, 222)
        Me.dgvCuenta.TabIndex = 15
        '
        'CuentaNro
        '
        Me.CuentaNro.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.CuentaNro.DataPropertyName = "numero"
        Me.CuentaNro.HeaderText = "Cuenta Nro"
        Me.CuentaNro.Name = "CuentaNro"
        Me.CuentaNro.ReadOnly = True
        Me.CuentaNro.Width = 97
        '
        'CuentaTipo
        '
        Me.CuentaTipo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.CuentaTipo.DataPropertyName = "v_TipoMoneda"
        Me.CuentaTipo.HeaderText = "Tipo"
        Me.CuentaTipo.Name = "CuentaTipo"
        Me.CuentaTipo.ReadOnly = True
        Me.CuentaTipo.Width = 56
        '
        'EmpresaDgv
        '
        Me.EmpresaDgv.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.EmpresaDgv.DataPropertyName = "v_empresa"
        Me.EmpresaDgv.HeaderText = "Empresa"
        Me.EmpresaDgv.Name = "EmpresaDgv"
        Me.EmpresaDgv.ReadOnly = True
        Me.EmpresaDgv.Width = 82
        '
        'colMonto
        '
        Me.colMonto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colMonto.DataPropertyName = "monto"
        Me.colMonto.HeaderText = "Límite Descubierto"
        Me.colMonto.Name = "colMonto"
        Me.colMonto.ReadOnly = True
        Me.colMonto.Width = 138
        '
        'cmsCuentas
        '
        Me.cmsCuentas.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAgregarCuenta, Me.btnModificarCuenta, Me.btnEliminarCuenta, Me.btnBajaCuenta})
        Me.cmsCuentas.Name = "cmsCuentas"
        Me.cmsCuentas.Size = New System.Drawing.Size(138, 92)
        '
        'btnAgregarCuenta
        '
        Me.btnAgregarCuenta.Image = CType(resources.GetObject("btnAgregarCuenta.Image"), System.Drawing.Image)
        Me.btnAgregarCuenta.Name = "btnAgregarCuenta"
        Me.btnAgregarCuenta.Size = New System.Drawing.Size(137, 22)
        Me.btnAgregarCuenta.Text = "Agregar"
        '
        'btnModificarCuenta
        '
        Me.btnModificarCuenta.Image = CType(resources.GetObject("btnModificarCuenta.Image"), System.Drawing.Image)
        Me.btnModificarCuenta.Name = "btnModificarCuenta"
        Me.btnModificarCuenta.Size = New System.Drawing.Size(137, 22)
        Me.btnModificarCuenta.Text = "Modificar"
        '
        'btnEliminarCuenta
        '
        Me.btnEliminarCuenta.Image = CType(resources.GetObject("btnEliminarCuenta.Image"), System.Drawing.Image)
        Me.btnEliminarCuenta.Name = "btnEliminarCuenta"
        Me.btnEliminarCuenta.Size = New System.Drawing.Size(137, 22)
        Me.btnEliminarCuenta.Text = "Eliminar"
        '
        'erpError
        '
        Me.erpError.ContainerControl = Me
        '
        'lblNumero
        '
        Me.lblNumero.AutoSize = True
        Me.lblNumero.Location = New System.Drawing.Point(433, 22)
        Me.lblNumero.Name = "lblNumero"
        Me.lblNumero.Size = New System.Drawing.Size(85, 13)
        Me.lblNumero.TabIndex = 33
        Me.lblNumero.Text = "Nro Sucursal:"
        '
        'txtNumero
        '
        Me.txtNumero.Location = New System.Drawing.Point(524, 14)
        Me.txtNumero.Name = "txtNumero"
        Me.txtNumero.Size = New System.Drawing.Size(138, 21)
        Me.txtNumero.TabIndex = 14
        '
        'btnBajaCuenta
        '
        Me.btnBajaCuenta.Name = "btnBajaCuenta"
        Me.btnBajaCuenta.Size = New System.Drawing.Size(137, 22)
        Me.btnBajaCuenta.Text = "Baja Cuenta"
        '
        'FrmBanco_Sucursal
        '
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.Controls.Add(Me.dgvCuenta)
        Me.Controls.Add(Me.txtNumero)
        Me.Controls.Add(Me.lblNumero)
        Me.Name = "FrmBanco_Sucursal"
        Me.Controls.SetChildIndex(Me.lblNumero, 0)
        Me.Controls.SetChildIndex(Me.txtNumero, 0)
        Me.Controls.SetChildIndex(Me.dgvCuenta, 0)
        Me.Controls.SetChildIndex(Me.BtnGuardar, 0)
        Me.Controls.SetChildIndex(Me.BtnCancelar, 0)
        CType(Me.dgvCuenta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsCuentas.ResumeLayout(False)
        CType(Me.erpError, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvCuenta As System.Windows.Forms.DataGridView
    Friend WithEvents cmsCuentas As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnAgregarCuenta As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnModificarCuenta As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents erpError As System.Windows.Forms.ErrorProvider
    Friend WithEvents txtNumero As System.Windows.Forms.TextBox
    Friend WithEvents lblNumero As System.Windows.Forms.Label
    Friend WithEvents btnEliminarCuenta As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CuentaNro As DataGridViewTextBoxColumn
    Friend WithEvents CuentaTipo As DataGridViewTextBoxColumn
    Friend WithEvents EmpresaDgv As DataGridViewTextBoxColumn
    Friend WithEvents colMonto As DataGridViewTextBoxColumn
    Friend WithEvents btnBajaCuenta As System.Windows.Forms.ToolStripMenuItem
End Class
