<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DlgGastos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DlgGastos))
        Me.dgvGasto = New System.Windows.Forms.DataGridView()
        Me.Id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Descripción = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Vencimiento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Fecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Comprobante = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsGastos = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnAnularGasto = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnNuevoGasto = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblRazonSocial = New System.Windows.Forms.Label()
        Me.lblRazonSoc = New System.Windows.Forms.Label()
        Me.btnBuscarProveedor = New System.Windows.Forms.Button()
        Me.txtProveedor = New System.Windows.Forms.TextBox()
        Me.lblCuit = New System.Windows.Forms.Label()
        Me.LblCui = New System.Windows.Forms.Label()
        Me.lblProv = New System.Windows.Forms.Label()
        Me.gbxFiltros = New System.Windows.Forms.GroupBox()
        Me.btnListar = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
        Me.dtpDesde = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NuevoGastoPRUEBAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.dgvGasto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsGastos.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.gbxFiltros.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvGasto
        '
        Me.dgvGasto.AllowUserToAddRows = False
        Me.dgvGasto.AllowUserToDeleteRows = False
        Me.dgvGasto.AllowUserToOrderColumns = True
        Me.dgvGasto.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgvGasto.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvGasto.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Id, Me.Descripción, Me.Vencimiento, Me.Fecha, Me.tipo, Me.Comprobante})
        Me.dgvGasto.ContextMenuStrip = Me.cmsGastos
        Me.dgvGasto.Location = New System.Drawing.Point(12, 99)
        Me.dgvGasto.Name = "dgvGasto"
        Me.dgvGasto.ReadOnly = True
        Me.dgvGasto.RowHeadersVisible = False
        Me.dgvGasto.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvGasto.Size = New System.Drawing.Size(624, 219)
        Me.dgvGasto.TabIndex = 13
        '
        'Id
        '
        Me.Id.DataPropertyName = "id"
        Me.Id.HeaderText = "Id"
        Me.Id.Name = "Id"
        Me.Id.ReadOnly = True
        Me.Id.Visible = False
        '
        'Descripción
        '
        Me.Descripción.DataPropertyName = "descripcion"
        Me.Descripción.HeaderText = "Descripcion"
        Me.Descripción.Name = "Descripción"
        Me.Descripción.ReadOnly = True
        Me.Descripción.Width = 250
        '
        'Vencimiento
        '
        Me.Vencimiento.DataPropertyName = "vencimiento"
        Me.Vencimiento.HeaderText = "Vencimiento"
        Me.Vencimiento.Name = "Vencimiento"
        Me.Vencimiento.ReadOnly = True
        '
        'Fecha
        '
        Me.Fecha.DataPropertyName = "fecha"
        Me.Fecha.HeaderText = "Fecha"
        Me.Fecha.Name = "Fecha"
        Me.Fecha.ReadOnly = True
        Me.Fecha.Width = 80
        '
        'tipo
        '
        Me.tipo.DataPropertyName = "tipo"
        Me.tipo.HeaderText = "Tipo"
        Me.tipo.Name = "tipo"
        Me.tipo.ReadOnly = True
        Me.tipo.Width = 80
        '
        'Comprobante
        '
        Me.Comprobante.DataPropertyName = "comprobante"
        Me.Comprobante.HeaderText = "Comprobante"
        Me.Comprobante.Name = "Comprobante"
        Me.Comprobante.ReadOnly = True
        '
        'cmsGastos
        '
        Me.cmsGastos.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAnularGasto, Me.btnNuevoGasto, Me.NuevoGastoPRUEBAToolStripMenuItem})
        Me.cmsGastos.Name = "cmsGastos"
        Me.cmsGastos.Size = New System.Drawing.Size(197, 92)
        '
        'btnAnularGasto
        '
        Me.btnAnularGasto.Name = "btnAnularGasto"
        Me.btnAnularGasto.Size = New System.Drawing.Size(196, 22)
        Me.btnAnularGasto.Text = "Anular Gasto"
        '
        'btnNuevoGasto
        '
        Me.btnNuevoGasto.Name = "btnNuevoGasto"
        Me.btnNuevoGasto.Size = New System.Drawing.Size(196, 22)
        Me.btnNuevoGasto.Text = "Nuevo Gasto"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblRazonSocial)
        Me.GroupBox1.Controls.Add(Me.lblRazonSoc)
        Me.GroupBox1.Controls.Add(Me.btnBuscarProveedor)
        Me.GroupBox1.Controls.Add(Me.txtProveedor)
        Me.GroupBox1.Controls.Add(Me.lblCuit)
        Me.GroupBox1.Controls.Add(Me.LblCui)
        Me.GroupBox1.Controls.Add(Me.lblProv)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(288, 89)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Datos Proveedor"
        '
        'lblRazonSocial
        '
        Me.lblRazonSocial.AutoSize = True
        Me.lblRazonSocial.Location = New System.Drawing.Point(85, 53)
        Me.lblRazonSocial.Name = "lblRazonSocial"
        Me.lblRazonSocial.Size = New System.Drawing.Size(0, 13)
        Me.lblRazonSocial.TabIndex = 11
        '
        'lblRazonSoc
        '
        Me.lblRazonSoc.AutoSize = True
        Me.lblRazonSoc.Location = New System.Drawing.Point(8, 53)
        Me.lblRazonSoc.Name = "lblRazonSoc"
        Me.lblRazonSoc.Size = New System.Drawing.Size(73, 13)
        Me.lblRazonSoc.TabIndex = 10
        Me.lblRazonSoc.Text = "Razón Social:"
        '
        'btnBuscarProveedor
        '
        Me.btnBuscarProveedor.BackgroundImage = Global.modTesoreria.My.Resources.Resources.buscar
        Me.btnBuscarProveedor.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnBuscarProveedor.Location = New System.Drawing.Point(239, 17)
        Me.btnBuscarProveedor.Name = "btnBuscarProveedor"
        Me.btnBuscarProveedor.Size = New System.Drawing.Size(26, 26)
        Me.btnBuscarProveedor.TabIndex = 9
        Me.btnBuscarProveedor.UseVisualStyleBackColor = True
        '
        'txtProveedor
        '
        Me.txtProveedor.Location = New System.Drawing.Point(106, 22)
        Me.txtProveedor.Name = "txtProveedor"
        Me.txtProveedor.Size = New System.Drawing.Size(116, 20)
        Me.txtProveedor.TabIndex = 8
        '
        'lblCuit
        '
        Me.lblCuit.AutoSize = True
        Me.lblCuit.Location = New System.Drawing.Point(85, 72)
        Me.lblCuit.Name = "lblCuit"
        Me.lblCuit.Size = New System.Drawing.Size(0, 13)
        Me.lblCuit.TabIndex = 6
        '
        'LblCui
        '
        Me.LblCui.AutoSize = True
        Me.LblCui.Location = New System.Drawing.Point(8, 72)
        Me.LblCui.Name = "LblCui"
        Me.LblCui.Size = New System.Drawing.Size(35, 13)
        Me.LblCui.TabIndex = 5
        Me.LblCui.Text = "CUIT:"
        '
        'lblProv
        '
        Me.lblProv.AutoSize = True
        Me.lblProv.Location = New System.Drawing.Point(8, 25)
        Me.lblProv.Name = "lblProv"
        Me.lblProv.Size = New System.Drawing.Size(91, 13)
        Me.lblProv.TabIndex = 4
        Me.lblProv.Text = "Legajo Proveedor"
        '
        'gbxFiltros
        '
        Me.gbxFiltros.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxFiltros.Controls.Add(Me.btnListar)
        Me.gbxFiltros.Controls.Add(Me.Label2)
        Me.gbxFiltros.Controls.Add(Me.dtpHasta)
        Me.gbxFiltros.Controls.Add(Me.dtpDesde)
        Me.gbxFiltros.Controls.Add(Me.Label1)
        Me.gbxFiltros.Location = New System.Drawing.Point(304, 5)
        Me.gbxFiltros.Name = "gbxFiltros"
        Me.gbxFiltros.Size = New System.Drawing.Size(332, 88)
        Me.gbxFiltros.TabIndex = 12
        Me.gbxFiltros.TabStop = False
        Me.gbxFiltros.Text = "Filtros de Búsqueda"
        '
        'btnListar
        '
        Me.btnListar.Location = New System.Drawing.Point(245, 52)
        Me.btnListar.Name = "btnListar"
        Me.btnListar.Size = New System.Drawing.Size(67, 22)
        Me.btnListar.TabIndex = 11
        Me.btnListar.Text = "Listar >>"
        Me.btnListar.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(189, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Hasta:"
        '
        'dtpHasta
        '
        Me.dtpHasta.CustomFormat = "dd/MM/yyyy"
        Me.dtpHasta.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpHasta.Location = New System.Drawing.Point(233, 16)
        Me.dtpHasta.Name = "dtpHasta"
        Me.dtpHasta.Size = New System.Drawing.Size(93, 20)
        Me.dtpHasta.TabIndex = 5
        '
        'dtpDesde
        '
        Me.dtpDesde.CustomFormat = "dd/MM/yyyy"
        Me.dtpDesde.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDesde.Location = New System.Drawing.Point(86, 16)
        Me.dtpDesde.Name = "dtpDesde"
        Me.dtpDesde.Size = New System.Drawing.Size(83, 20)
        Me.dtpDesde.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Fecha Desde:"
        '
        'NuevoGastoPRUEBAToolStripMenuItem
        '
        Me.NuevoGastoPRUEBAToolStripMenuItem.Name = "NuevoGastoPRUEBAToolStripMenuItem"
        Me.NuevoGastoPRUEBAToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.NuevoGastoPRUEBAToolStripMenuItem.Text = "Nuevo Gasto (PRUEBA)"
        '
        'DlgGastos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(648, 330)
        Me.Controls.Add(Me.dgvGasto)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.gbxFiltros)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(664, 368)
        Me.Name = "DlgGastos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Administrar Gastos"
        CType(Me.dgvGasto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsGastos.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbxFiltros.ResumeLayout(False)
        Me.gbxFiltros.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvGasto As System.Windows.Forms.DataGridView
    Friend WithEvents Id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Descripción As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Vencimiento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Fecha As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tipo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Comprobante As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblRazonSocial As System.Windows.Forms.Label
    Friend WithEvents lblRazonSoc As System.Windows.Forms.Label
    Friend WithEvents btnBuscarProveedor As System.Windows.Forms.Button
    Friend WithEvents txtProveedor As System.Windows.Forms.TextBox
    Friend WithEvents lblCuit As System.Windows.Forms.Label
    Friend WithEvents LblCui As System.Windows.Forms.Label
    Friend WithEvents lblProv As System.Windows.Forms.Label
    Friend WithEvents gbxFiltros As System.Windows.Forms.GroupBox
    Friend WithEvents btnListar As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDesde As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmsGastos As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnAnularGasto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnNuevoGasto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NuevoGastoPRUEBAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
