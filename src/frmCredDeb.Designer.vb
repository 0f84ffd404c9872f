<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCredDeb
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

    'NOTA: el Diseñador de Winodws Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblNroCuenta = New System.Windows.Forms.Label()
        Me.lblAplicale = New System.Windows.Forms.Label()
        Me.lblTipoNota = New System.Windows.Forms.Label()
        Me.lblCuenta = New System.Windows.Forms.Label()
        Me.lblDescripcion = New System.Windows.Forms.Label()
        Me.txtDescripcion = New System.Windows.Forms.TextBox()
        Me.cbxTipoNota = New System.Windows.Forms.ComboBox()
        Me.cbxAplicable = New System.Windows.Forms.ComboBox()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.dgvCredDeb = New System.Windows.Forms.DataGridView()
        Me.descripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.aplicable = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tipo_nota = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cuenta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.txtBuscar = New System.Windows.Forms.ToolStripTextBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.btnBuscar = New System.Windows.Forms.ToolStripButton()
        Me.btnBuscarCuent = New System.Windows.Forms.Button()
        Me.btnNuevo = New System.Windows.Forms.ToolStripButton()
        Me.btnModificar = New System.Windows.Forms.ToolStripButton()
        Me.btnGuardar = New System.Windows.Forms.ToolStripButton()
        Me.btnCancelar = New System.Windows.Forms.ToolStripButton()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        CType(Me.dgvCredDeb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.ToolStrip2)
        Me.Panel1.Location = New System.Drawing.Point(-4, 202)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(505, 171)
        Me.Panel1.TabIndex = 4
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lblNroCuenta)
        Me.GroupBox1.Controls.Add(Me.btnBuscarCuent)
        Me.GroupBox1.Controls.Add(Me.lblAplicale)
        Me.GroupBox1.Controls.Add(Me.lblTipoNota)
        Me.GroupBox1.Controls.Add(Me.lblCuenta)
        Me.GroupBox1.Controls.Add(Me.lblDescripcion)
        Me.GroupBox1.Controls.Add(Me.txtDescripcion)
        Me.GroupBox1.Controls.Add(Me.cbxTipoNota)
        Me.GroupBox1.Controls.Add(Me.cbxAplicable)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(503, 140)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        '
        'lblNroCuenta
        '
        Me.lblNroCuenta.AutoSize = True
        Me.lblNroCuenta.BackColor = System.Drawing.SystemColors.Control
        Me.lblNroCuenta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNroCuenta.ForeColor = System.Drawing.Color.Black
        Me.lblNroCuenta.Location = New System.Drawing.Point(126, 102)
        Me.lblNroCuenta.Name = "lblNroCuenta"
        Me.lblNroCuenta.Size = New System.Drawing.Size(89, 13)
        Me.lblNroCuenta.TabIndex = 10
        Me.lblNroCuenta.Text = "Nro de Cuenta"
        '
        'lblAplicale
        '
        Me.lblAplicale.AutoSize = True
        Me.lblAplicale.Location = New System.Drawing.Point(9, 49)
        Me.lblAplicale.Name = "lblAplicale"
        Me.lblAplicale.Size = New System.Drawing.Size(50, 13)
        Me.lblAplicale.TabIndex = 8
        Me.lblAplicale.Text = "Aplicable"
        '
        'lblTipoNota
        '
        Me.lblTipoNota.AutoSize = True
        Me.lblTipoNota.Location = New System.Drawing.Point(9, 75)
        Me.lblTipoNota.Name = "lblTipoNota"
        Me.lblTipoNota.Size = New System.Drawing.Size(69, 13)
        Me.lblTipoNota.TabIndex = 7
        Me.lblTipoNota.Text = "Tipo de Nota"
        '
        'lblCuenta
        '
        Me.lblCuenta.AutoSize = True
        Me.lblCuenta.Location = New System.Drawing.Point(9, 101)
        Me.lblCuenta.Name = "lblCuenta"
        Me.lblCuenta.Size = New System.Drawing.Size(41, 13)
        Me.lblCuenta.TabIndex = 6
        Me.lblCuenta.Text = "Cuenta"
        '
        'lblDescripcion
        '
        Me.lblDescripcion.AutoSize = True
        Me.lblDescripcion.Location = New System.Drawing.Point(9, 23)
        Me.lblDescripcion.Name = "lblDescripcion"
        Me.lblDescripcion.Size = New System.Drawing.Size(63, 13)
        Me.lblDescripcion.TabIndex = 5
        Me.lblDescripcion.Text = "Descripción"
        '
        'txtDescripcion
        '
        Me.txtDescripcion.Location = New System.Drawing.Point(126, 16)
        Me.txtDescripcion.Name = "txtDescripcion"
        Me.txtDescripcion.Size = New System.Drawing.Size(369, 20)
        Me.txtDescripcion.TabIndex = 4
        '
        'cbxTipoNota
        '
        Me.cbxTipoNota.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxTipoNota.FormattingEnabled = True
        Me.cbxTipoNota.Location = New System.Drawing.Point(126, 73)
        Me.cbxTipoNota.Name = "cbxTipoNota"
        Me.cbxTipoNota.Size = New System.Drawing.Size(121, 21)
        Me.cbxTipoNota.TabIndex = 3
        '
        'cbxAplicable
        '
        Me.cbxAplicable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxAplicable.FormattingEnabled = True
        Me.cbxAplicable.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbxAplicable.Location = New System.Drawing.Point(126, 44)
        Me.cbxAplicable.Name = "cbxAplicable"
        Me.cbxAplicable.Size = New System.Drawing.Size(121, 21)
        Me.cbxAplicable.TabIndex = 2
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNuevo, Me.btnModificar, Me.btnGuardar, Me.btnCancelar})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(505, 25)
        Me.ToolStrip2.TabIndex = 0
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'dgvCredDeb
        '
        Me.dgvCredDeb.AllowUserToAddRows = False
        Me.dgvCredDeb.AllowUserToDeleteRows = False
        Me.dgvCredDeb.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvCredDeb.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCredDeb.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.descripcion, Me.aplicable, Me.tipo_nota, Me.Cuenta})
        Me.dgvCredDeb.Location = New System.Drawing.Point(4, 28)
        Me.dgvCredDeb.Name = "dgvCredDeb"
        Me.dgvCredDeb.ReadOnly = True
        Me.dgvCredDeb.RowHeadersVisible = False
        Me.dgvCredDeb.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCredDeb.Size = New System.Drawing.Size(497, 171)
        Me.dgvCredDeb.TabIndex = 3
        '
        'descripcion
        '
        Me.descripcion.DataPropertyName = "descripcion"
        Me.descripcion.HeaderText = "Descripción"
        Me.descripcion.Name = "descripcion"
        Me.descripcion.ReadOnly = True
        '
        'aplicable
        '
        Me.aplicable.DataPropertyName = "aplicable"
        Me.aplicable.HeaderText = "Aplicable"
        Me.aplicable.Name = "aplicable"
        Me.aplicable.ReadOnly = True
        '
        'tipo_nota
        '
        Me.tipo_nota.DataPropertyName = "tipo_nota"
        Me.tipo_nota.HeaderText = "Tipo de Nota"
        Me.tipo_nota.Name = "tipo_nota"
        Me.tipo_nota.ReadOnly = True
        '
        'Cuenta
        '
        Me.Cuenta.DataPropertyName = "cuenta_id"
        Me.Cuenta.HeaderText = "Cuenta"
        Me.Cuenta.Name = "Cuenta"
        Me.Cuenta.ReadOnly = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txtBuscar, Me.btnBuscar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(501, 25)
        Me.ToolStrip1.TabIndex = 5
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'txtBuscar
        '
        Me.txtBuscar.Name = "txtBuscar"
        Me.txtBuscar.Size = New System.Drawing.Size(100, 25)
        ' Mono sizes a tool-strip text box by its text: the minimum keeps the width above.
        Me.txtBuscar.TextBox.MinimumSize = Me.txtBuscar.Size
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        Me.ErrorProvider1.RightToLeft = True
        '
        'btnBuscar
        '
        Me.btnBuscar.Image = My.Resources.Resources.buscar1
        Me.btnBuscar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBuscar.Name = "btnBuscar"
        Me.btnBuscar.Size = New System.Drawing.Size(62, 22)
        Me.btnBuscar.Text = "Buscar"
        '
        'btnBuscarCuent
        '
        Me.btnBuscarCuent.Image = My.Resources.Resources.buscar
        Me.btnBuscarCuent.Location = New System.Drawing.Point(463, 100)
        Me.btnBuscarCuent.Name = "btnBuscarCuent"
        Me.btnBuscarCuent.Size = New System.Drawing.Size(27, 25)
        Me.btnBuscarCuent.TabIndex = 9
        Me.btnBuscarCuent.UseVisualStyleBackColor = True
        '
        'btnNuevo
        '
        Me.btnNuevo.Image = My.Resources.Resources.add
        Me.btnNuevo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNuevo.Name = "btnNuevo"
        Me.btnNuevo.Size = New System.Drawing.Size(60, 22)
        Me.btnNuevo.Text = "nuevo"
        '
        'btnModificar
        '
        Me.btnModificar.Image = My.Resources.Resources.modif
        Me.btnModificar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnModificar.Name = "btnModificar"
        Me.btnModificar.Size = New System.Drawing.Size(78, 22)
        Me.btnModificar.Text = "modificar"
        '
        'btnGuardar
        '
        Me.btnGuardar.Image = My.Resources.Resources.disk
        Me.btnGuardar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(68, 22)
        Me.btnGuardar.Text = "guardar"
        '
        'btnCancelar
        '
        Me.btnCancelar.Image = My.Resources.Resources.cross
        Me.btnCancelar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(71, 22)
        Me.btnCancelar.Text = "cancelar"
        '
        'frmCredDeb
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.ClientSize = New System.Drawing.Size(501, 373)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.dgvCredDeb)
        Me.Name = "frmCredDeb"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmCredDeb"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        CType(Me.dgvCredDeb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblNroCuenta As System.Windows.Forms.Label
    Friend WithEvents btnBuscarCuent As System.Windows.Forms.Button
    Friend WithEvents lblAplicale As System.Windows.Forms.Label
    Friend WithEvents lblTipoNota As System.Windows.Forms.Label
    Friend WithEvents lblCuenta As System.Windows.Forms.Label
    Friend WithEvents lblDescripcion As System.Windows.Forms.Label
    Friend WithEvents txtDescripcion As System.Windows.Forms.TextBox
    Friend WithEvents cbxTipoNota As System.Windows.Forms.ComboBox
    Friend WithEvents cbxAplicable As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNuevo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnModificar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnGuardar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancelar As System.Windows.Forms.ToolStripButton
    Friend WithEvents dgvCredDeb As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents txtBuscar As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents btnBuscar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents descripcion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents aplicable As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tipo_nota As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cuenta As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
