<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCajaCierreApertura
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.dgvCaja = New System.Windows.Forms.DataGridView()
        Me.colNro = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.aplicable = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUsuarios = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.cmsCajas = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AbrirCajaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.dgvCaja, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.cmsCajas.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvCaja
        '
        Me.dgvCaja.AllowUserToAddRows = False
        Me.dgvCaja.AllowUserToDeleteRows = False
        Me.dgvCaja.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvCaja.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCaja.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colNro, Me.aplicable, Me.colUsuarios})
        Me.dgvCaja.ContextMenuStrip = Me.cmsCajas
        Me.dgvCaja.Location = New System.Drawing.Point(3, 3)
        Me.dgvCaja.Name = "dgvCaja"
        Me.dgvCaja.ReadOnly = True
        Me.dgvCaja.RowHeadersVisible = False
        Me.dgvCaja.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCaja.Size = New System.Drawing.Size(490, 191)
        Me.dgvCaja.TabIndex = 5
        '
        'colNro
        '
        Me.colNro.DataPropertyName = "nro"
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colNro.DefaultCellStyle = DataGridViewCellStyle1
        Me.colNro.HeaderText = "Numero"
        Me.colNro.Name = "colNro"
        Me.colNro.ReadOnly = True
        '
        'aplicable
        '
        Me.aplicable.DataPropertyName = "nombre"
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.aplicable.DefaultCellStyle = DataGridViewCellStyle2
        Me.aplicable.HeaderText = "Nombre"
        Me.aplicable.Name = "aplicable"
        Me.aplicable.ReadOnly = True
        '
        'colUsuarios
        '
        Me.colUsuarios.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colUsuarios.DataPropertyName = "v_Usuarios"
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colUsuarios.DefaultCellStyle = DataGridViewCellStyle3
        Me.colUsuarios.HeaderText = "Usuarios"
        Me.colUsuarios.Name = "colUsuarios"
        Me.colUsuarios.ReadOnly = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Location = New System.Drawing.Point(12, 31)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.dgvCaja)
        Me.SplitContainer1.Size = New System.Drawing.Size(496, 395)
        Me.SplitContainer1.SplitterDistance = 197
        Me.SplitContainer1.TabIndex = 6
        '
        'cmsCajas
        '
        Me.cmsCajas.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AbrirCajaToolStripMenuItem})
        Me.cmsCajas.Name = "cmsCajas"
        Me.cmsCajas.Size = New System.Drawing.Size(127, 26)
        '
        'AbrirCajaToolStripMenuItem
        '
        Me.AbrirCajaToolStripMenuItem.Name = "AbrirCajaToolStripMenuItem"
        Me.AbrirCajaToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.AbrirCajaToolStripMenuItem.Text = "Abrir Caja"
        '
        'FrmCajaCierreApertura
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(520, 438)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "FrmCajaCierreApertura"
        Me.Text = "FrmCajaCierreApertura"
        CType(Me.dgvCaja, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.cmsCajas.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvCaja As DataGridView
    Friend WithEvents colNro As DataGridViewTextBoxColumn
    Friend WithEvents aplicable As DataGridViewTextBoxColumn
    Friend WithEvents colUsuarios As DataGridViewTextBoxColumn
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents cmsCajas As ContextMenuStrip
    Friend WithEvents AbrirCajaToolStripMenuItem As ToolStripMenuItem
End Class
