<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCompraVentaMoneda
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
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tbpOperacionMoneda = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lklTodo = New System.Windows.Forms.LinkLabel()
        Me.lklVenta = New System.Windows.Forms.LinkLabel()
        Me.lklCompra = New System.Windows.Forms.LinkLabel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.dgvOperaciones = New System.Windows.Forms.DataGridView()
        Me.colOperacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colfecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNumero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMoneda = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColImporte = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIva = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSuntuario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUsuario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSucursal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsOperacionMoneda = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnReimprimirComprobante = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnReimprimirBilletes = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnAnular = New System.Windows.Forms.ToolStripMenuItem()
        Me.dgvLineas = New System.Windows.Forms.DataGridView()
        Me.colLinImporte = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLinCotizacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLinImportePago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLinFormaPago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tbcOperacionMoneda = New System.Windows.Forms.TabControl()
        Me.tbpOperacionMoneda.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.dgvOperaciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsOperacionMoneda.SuspendLayout()
        CType(Me.dgvLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbcOperacionMoneda.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbpOperacionMoneda
        '
        Me.tbpOperacionMoneda.Controls.Add(Me.GroupBox1)
        Me.tbpOperacionMoneda.Controls.Add(Me.SplitContainer1)
        Me.tbpOperacionMoneda.Location = New System.Drawing.Point(4, 22)
        Me.tbpOperacionMoneda.Name = "tbpOperacionMoneda"
        Me.tbpOperacionMoneda.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpOperacionMoneda.Size = New System.Drawing.Size(776, 350)
        Me.tbpOperacionMoneda.TabIndex = 0
        Me.tbpOperacionMoneda.Text = "Compra Venta de Moneda"
        Me.tbpOperacionMoneda.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lklTodo)
        Me.GroupBox1.Controls.Add(Me.lklVenta)
        Me.GroupBox1.Controls.Add(Me.lklCompra)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(208, 35)
        Me.GroupBox1.TabIndex = 26
        Me.GroupBox1.TabStop = False
        '
        'lklTodo
        '
        Me.lklTodo.AutoSize = True
        Me.lklTodo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lklTodo.LinkColor = System.Drawing.Color.SteelBlue
        Me.lklTodo.Location = New System.Drawing.Point(128, 13)
        Me.lklTodo.Name = "lklTodo"
        Me.lklTodo.Size = New System.Drawing.Size(39, 15)
        Me.lklTodo.TabIndex = 25
        Me.lklTodo.TabStop = True
        Me.lklTodo.Text = "Todo"
        '
        'lklVenta
        '
        Me.lklVenta.AutoSize = True
        Me.lklVenta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lklVenta.LinkColor = System.Drawing.Color.SkyBlue
        Me.lklVenta.Location = New System.Drawing.Point(82, 15)
        Me.lklVenta.Name = "lklVenta"
        Me.lklVenta.Size = New System.Drawing.Size(40, 13)
        Me.lklVenta.TabIndex = 24
        Me.lklVenta.TabStop = True
        Me.lklVenta.Tag = "VENTA"
        Me.lklVenta.Text = "Venta"
        '
        'lklCompra
        '
        Me.lklCompra.AutoSize = True
        Me.lklCompra.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lklCompra.LinkColor = System.Drawing.Color.SkyBlue
        Me.lklCompra.Location = New System.Drawing.Point(19, 13)
        Me.lklCompra.Name = "lklCompra"
        Me.lklCompra.Size = New System.Drawing.Size(57, 15)
        Me.lklCompra.TabIndex = 23
        Me.lklCompra.TabStop = True
        Me.lklCompra.Tag = "COMPRA"
        Me.lklCompra.Text = "Compra"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(6, 44)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.dgvOperaciones)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.dgvLineas)
        Me.SplitContainer1.Size = New System.Drawing.Size(764, 303)
        Me.SplitContainer1.SplitterDistance = 380
        Me.SplitContainer1.TabIndex = 22
        '
        'dgvOperaciones
        '
        Me.dgvOperaciones.AllowUserToAddRows = False
        Me.dgvOperaciones.AllowUserToDeleteRows = False
        Me.dgvOperaciones.AllowUserToResizeRows = False
        Me.dgvOperaciones.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvOperaciones.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.dgvOperaciones.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvOperaciones.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colOperacion, Me.colfecha, Me.colNumero, Me.colMoneda, Me.ColImporte, Me.colIva, Me.colSuntuario, Me.colUsuario, Me.colSucursal})
        Me.dgvOperaciones.ContextMenuStrip = Me.cmsOperacionMoneda
        Me.dgvOperaciones.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvOperaciones.Location = New System.Drawing.Point(0, 0)
        Me.dgvOperaciones.Name = "dgvOperaciones"
        Me.dgvOperaciones.ReadOnly = True
        Me.dgvOperaciones.RowHeadersVisible = False
        Me.dgvOperaciones.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvOperaciones.Size = New System.Drawing.Size(380, 303)
        Me.dgvOperaciones.TabIndex = 21
        '
        'colOperacion
        '
        Me.colOperacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colOperacion.DataPropertyName = "Tipo"
        Me.colOperacion.HeaderText = "Operacion"
        Me.colOperacion.Name = "colOperacion"
        Me.colOperacion.ReadOnly = True
        Me.colOperacion.Width = 90
        '
        'colfecha
        '
        Me.colfecha.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colfecha.DataPropertyName = "Fecha"
        DataGridViewCellStyle16.Format = "d"
        DataGridViewCellStyle16.NullValue = Nothing
        Me.colfecha.DefaultCellStyle = DataGridViewCellStyle16
        Me.colfecha.HeaderText = "Fecha"
        Me.colfecha.Name = "colfecha"
        Me.colfecha.ReadOnly = True
        Me.colfecha.Width = 65
        '
        'colNumero
        '
        Me.colNumero.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colNumero.DataPropertyName = "Nro_operacion"
        Me.colNumero.HeaderText = "Comprobante"
        Me.colNumero.Name = "colNumero"
        Me.colNumero.ReadOnly = True
        Me.colNumero.Width = 110
        '
        'colMoneda
        '
        Me.colMoneda.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colMoneda.DataPropertyName = "vMoneda"
        Me.colMoneda.HeaderText = "Moneda"
        Me.colMoneda.Name = "colMoneda"
        Me.colMoneda.ReadOnly = True
        Me.colMoneda.Width = 76
        '
        'ColImporte
        '
        Me.ColImporte.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColImporte.DataPropertyName = "Importe"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle18.Format = "N2"
        DataGridViewCellStyle18.NullValue = Nothing
        Me.ColImporte.DefaultCellStyle = DataGridViewCellStyle18
        Me.ColImporte.HeaderText = "Importe"
        Me.ColImporte.Name = "ColImporte"
        Me.ColImporte.ReadOnly = True
        Me.ColImporte.Width = 78
        '
        'colIva
        '
        Me.colIva.DataPropertyName = "iva"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Format = "N2"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.colIva.DefaultCellStyle = DataGridViewCellStyle2
        Me.colIva.HeaderText = "Iva"
        Me.colIva.Name = "colIva"
        Me.colIva.ReadOnly = True
        Me.colIva.Width = 51
        '
        'colSuntuario
        '
        Me.colSuntuario.DataPropertyName = "suntuario"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "N2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.colSuntuario.DefaultCellStyle = DataGridViewCellStyle3
        Me.colSuntuario.HeaderText = "Suntuario"
        Me.colSuntuario.Name = "colSuntuario"
        Me.colSuntuario.ReadOnly = True
        Me.colSuntuario.Width = 87
        '
        'colUsuario
        '
        Me.colUsuario.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colUsuario.DataPropertyName = "vUsuarioAyN"
        Me.colUsuario.HeaderText = "Usuario"
        Me.colUsuario.Name = "colUsuario"
        Me.colUsuario.ReadOnly = True
        Me.colUsuario.Width = 75
        '
        'colSucursal
        '
        Me.colSucursal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colSucursal.DataPropertyName = "vSucursal"
        Me.colSucursal.HeaderText = "Sucursal"
        Me.colSucursal.Name = "colSucursal"
        Me.colSucursal.ReadOnly = True
        Me.colSucursal.Width = 81
        '
        'cmsOperacionMoneda
        '
        Me.cmsOperacionMoneda.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnReimprimirComprobante, Me.btnReimprimirBilletes, Me.ToolStripSeparator1, Me.btnAnular})
        Me.cmsOperacionMoneda.Name = "cmsReimprimir"
        Me.cmsOperacionMoneda.Size = New System.Drawing.Size(251, 76)
        '
        'btnReimprimirComprobante
        '
        Me.btnReimprimirComprobante.Name = "btnReimprimirComprobante"
        Me.btnReimprimirComprobante.Size = New System.Drawing.Size(250, 22)
        Me.btnReimprimirComprobante.Text = "Reimprimir Comprobante"
        '
        'btnReimprimirBilletes
        '
        Me.btnReimprimirBilletes.Name = "btnReimprimirBilletes"
        Me.btnReimprimirBilletes.Size = New System.Drawing.Size(250, 22)
        Me.btnReimprimirBilletes.Text = "Reimprimir Comprobante Billetes"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(247, 6)
        '
        'btnAnular
        '
        Me.btnAnular.Name = "btnAnular"
        Me.btnAnular.Size = New System.Drawing.Size(250, 22)
        Me.btnAnular.Text = "Anular"
        '
        'dgvLineas
        '
        Me.dgvLineas.AllowUserToAddRows = False
        Me.dgvLineas.AllowUserToDeleteRows = False
        Me.dgvLineas.AllowUserToResizeRows = False
        Me.dgvLineas.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvLineas.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvLineas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLineas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colLinImporte, Me.colLinCotizacion, Me.colLinImportePago, Me.colLinFormaPago})
        Me.dgvLineas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvLineas.Location = New System.Drawing.Point(0, 0)
        Me.dgvLineas.Name = "dgvLineas"
        Me.dgvLineas.ReadOnly = True
        Me.dgvLineas.RowHeadersVisible = False
        Me.dgvLineas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvLineas.Size = New System.Drawing.Size(380, 303)
        Me.dgvLineas.TabIndex = 3
        '
        'colLinImporte
        '
        Me.colLinImporte.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colLinImporte.DataPropertyName = "importe"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N2"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.colLinImporte.DefaultCellStyle = DataGridViewCellStyle5
        Me.colLinImporte.HeaderText = "Importe"
        Me.colLinImporte.Name = "colLinImporte"
        Me.colLinImporte.ReadOnly = True
        Me.colLinImporte.Width = 78
        '
        'colLinCotizacion
        '
        Me.colLinCotizacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colLinCotizacion.DataPropertyName = "cotizacion"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N2"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.colLinCotizacion.DefaultCellStyle = DataGridViewCellStyle6
        Me.colLinCotizacion.HeaderText = "Cotización"
        Me.colLinCotizacion.Name = "colLinCotizacion"
        Me.colLinCotizacion.ReadOnly = True
        Me.colLinCotizacion.Width = 91
        '
        'colLinImportePago
        '
        Me.colLinImportePago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colLinImportePago.DataPropertyName = "vImportePago"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "N2"
        DataGridViewCellStyle7.NullValue = Nothing
        Me.colLinImportePago.DefaultCellStyle = DataGridViewCellStyle7
        Me.colLinImportePago.HeaderText = "Pago"
        Me.colLinImportePago.Name = "colLinImportePago"
        Me.colLinImportePago.ReadOnly = True
        Me.colLinImportePago.Width = 60
        '
        'colLinFormaPago
        '
        Me.colLinFormaPago.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colLinFormaPago.DataPropertyName = "vFormaPago"
        Me.colLinFormaPago.HeaderText = "Forma de Pago"
        Me.colLinFormaPago.Name = "colLinFormaPago"
        Me.colLinFormaPago.ReadOnly = True
        Me.colLinFormaPago.Width = 118
        '
        'tbcOperacionMoneda
        '
        Me.tbcOperacionMoneda.Controls.Add(Me.tbpOperacionMoneda)
        Me.tbcOperacionMoneda.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbcOperacionMoneda.Location = New System.Drawing.Point(0, 0)
        Me.tbcOperacionMoneda.Name = "tbcOperacionMoneda"
        Me.tbcOperacionMoneda.SelectedIndex = 0
        Me.tbcOperacionMoneda.Size = New System.Drawing.Size(784, 376)
        Me.tbcOperacionMoneda.TabIndex = 0
        '
        'FrmCompraVentaMoneda
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 376)
        Me.Controls.Add(Me.tbcOperacionMoneda)
        Me.KeyPreview = True
        Me.Name = "FrmCompraVentaMoneda"
        Me.Text = "Operaciones de Moneda Extranjera"
        Me.tbpOperacionMoneda.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.dgvOperaciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsOperacionMoneda.ResumeLayout(False)
        CType(Me.dgvLineas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbcOperacionMoneda.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents dgvOperaciones As System.Windows.Forms.DataGridView
    Friend WithEvents dgvLineas As System.Windows.Forms.DataGridView
    Friend WithEvents cmsOperacionMoneda As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnReimprimirComprobante As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnReimprimirBilletes As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tbcOperacionMoneda As System.Windows.Forms.TabControl
    Public WithEvents tbpOperacionMoneda As System.Windows.Forms.TabPage
    Friend WithEvents colLinImporte As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLinCotizacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLinImportePago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLinFormaPago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lklTodo As System.Windows.Forms.LinkLabel
    Friend WithEvents lklVenta As System.Windows.Forms.LinkLabel
    Friend WithEvents lklCompra As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnAnular As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents colOperacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colfecha As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colNumero As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMoneda As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColImporte As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIva As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSuntuario As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUsuario As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSucursal As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
