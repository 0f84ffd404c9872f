<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDetalleOrdenPago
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
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.dgvDetalleGasto = New System.Windows.Forms.DataGridView()
        Me.splPrincipal = New System.Windows.Forms.SplitContainer()
        Me.dgvDetalleFactura = New System.Windows.Forms.DataGridView()
        Me.colNroRemito = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCantidadLineas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDescripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPrecio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBonif = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIva = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSubtotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgvDetalleGasto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.splPrincipal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splPrincipal.Panel1.SuspendLayout()
        Me.splPrincipal.Panel2.SuspendLayout()
        Me.splPrincipal.SuspendLayout()
        CType(Me.dgvDetalleFactura, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvDetalleGasto
        '
        Me.dgvDetalleGasto.AllowUserToAddRows = False
        Me.dgvDetalleGasto.AllowUserToDeleteRows = False
        Me.dgvDetalleGasto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvDetalleGasto.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetalleGasto.ColumnHeadersVisible = False
        Me.dgvDetalleGasto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDetalleGasto.Location = New System.Drawing.Point(0, 0)
        Me.dgvDetalleGasto.Name = "dgvDetalleGasto"
        Me.dgvDetalleGasto.ReadOnly = True
        Me.dgvDetalleGasto.Size = New System.Drawing.Size(456, 106)
        Me.dgvDetalleGasto.TabIndex = 0
        '
        'splPrincipal
        '
        Me.splPrincipal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.splPrincipal.Name = "splPrincipal"
        Me.splPrincipal.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splPrincipal.Panel1
        '
        Me.splPrincipal.Panel1.Controls.Add(Me.dgvDetalleFactura)
        '
        'splPrincipal.Panel2
        '
        Me.splPrincipal.Panel2.Controls.Add(Me.dgvDetalleGasto)
        Me.splPrincipal.Size = New System.Drawing.Size(456, 227)
        Me.splPrincipal.SplitterDistance = 117
        Me.splPrincipal.TabIndex = 1
        '
        'dgvDetalleFactura
        '
        Me.dgvDetalleFactura.AllowUserToAddRows = False
        Me.dgvDetalleFactura.AllowUserToDeleteRows = False
        Me.dgvDetalleFactura.AllowUserToOrderColumns = True
        Me.dgvDetalleFactura.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvDetalleFactura.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetalleFactura.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colNroRemito, Me.colCantidadLineas, Me.colDescripcion, Me.colPrecio, Me.colBonif, Me.colIva, Me.colSubtotal})
        Me.dgvDetalleFactura.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDetalleFactura.Location = New System.Drawing.Point(0, 0)
        Me.dgvDetalleFactura.Name = "dgvDetalleFactura"
        Me.dgvDetalleFactura.ReadOnly = True
        Me.dgvDetalleFactura.RowHeadersVisible = False
        Me.dgvDetalleFactura.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDetalleFactura.Size = New System.Drawing.Size(456, 117)
        Me.dgvDetalleFactura.TabIndex = 1
        '
        'colNroRemito
        '
        Me.colNroRemito.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colNroRemito.DataPropertyName = "nro_remito"
        Me.colNroRemito.HeaderText = "Remito"
        Me.colNroRemito.Name = "colNroRemito"
        Me.colNroRemito.ReadOnly = True
        Me.colNroRemito.Visible = False
        '
        'colCantidadLineas
        '
        Me.colCantidadLineas.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colCantidadLineas.DataPropertyName = "cantidad"
        DataGridViewCellStyle6.Format = "N0"
        DataGridViewCellStyle6.NullValue = "0"
        Me.colCantidadLineas.DefaultCellStyle = DataGridViewCellStyle6
        Me.colCantidadLineas.HeaderText = "#"
        Me.colCantidadLineas.Name = "colCantidadLineas"
        Me.colCantidadLineas.ReadOnly = True
        Me.colCantidadLineas.ToolTipText = "Cantidad"
        Me.colCantidadLineas.Width = 39
        '
        'colDescripcion
        '
        Me.colDescripcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colDescripcion.DataPropertyName = "descripcion"
        Me.colDescripcion.HeaderText = "Descripción"
        Me.colDescripcion.Name = "colDescripcion"
        Me.colDescripcion.ReadOnly = True
        Me.colDescripcion.Width = 88
        '
        'colPrecio
        '
        Me.colPrecio.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colPrecio.DataPropertyName = "v_PrecioSinIva"
        DataGridViewCellStyle7.Format = "C2"
        DataGridViewCellStyle7.NullValue = "0"
        Me.colPrecio.DefaultCellStyle = DataGridViewCellStyle7
        Me.colPrecio.HeaderText = "Precio"
        Me.colPrecio.Name = "colPrecio"
        Me.colPrecio.ReadOnly = True
        Me.colPrecio.ToolTipText = "Precio sin I.V.A."
        Me.colPrecio.Width = 62
        '
        'colBonif
        '
        Me.colBonif.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colBonif.DataPropertyName = "v_BonificacionSinIva"
        DataGridViewCellStyle8.Format = "C2"
        DataGridViewCellStyle8.NullValue = "0"
        Me.colBonif.DefaultCellStyle = DataGridViewCellStyle8
        Me.colBonif.HeaderText = "Bonif."
        Me.colBonif.Name = "colBonif"
        Me.colBonif.ReadOnly = True
        Me.colBonif.ToolTipText = "Bonificación sin I.V.A."
        Me.colBonif.Width = 59
        '
        'colIva
        '
        Me.colIva.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colIva.DataPropertyName = "iva"
        DataGridViewCellStyle9.Format = "C2"
        DataGridViewCellStyle9.NullValue = "0"
        Me.colIva.DefaultCellStyle = DataGridViewCellStyle9
        Me.colIva.HeaderText = "I.V.A."
        Me.colIva.Name = "colIva"
        Me.colIva.ReadOnly = True
        Me.colIva.Width = 58
        '
        'colSubtotal
        '
        Me.colSubtotal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colSubtotal.DataPropertyName = "v_SubtotalBruto"
        DataGridViewCellStyle10.Format = "C2"
        DataGridViewCellStyle10.NullValue = "0"
        Me.colSubtotal.DefaultCellStyle = DataGridViewCellStyle10
        Me.colSubtotal.HeaderText = "Sub Total"
        Me.colSubtotal.Name = "colSubtotal"
        Me.colSubtotal.ReadOnly = True
        Me.colSubtotal.Width = 78
        '
        'FrmDetalleOrdenPago
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(456, 227)
        Me.Controls.Add(Me.splPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "FrmDetalleOrdenPago"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Detalle"
        CType(Me.dgvDetalleGasto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splPrincipal.Panel1.ResumeLayout(False)
        Me.splPrincipal.Panel2.ResumeLayout(False)
        CType(Me.splPrincipal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splPrincipal.ResumeLayout(False)
        CType(Me.dgvDetalleFactura, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents dgvDetalleGasto As DataGridView
    Friend WithEvents splPrincipal As SplitContainer
    Friend WithEvents dgvDetalleFactura As DataGridView
    Friend WithEvents colNroRemito As DataGridViewTextBoxColumn
    Friend WithEvents colCantidadLineas As DataGridViewTextBoxColumn
    Friend WithEvents colDescripcion As DataGridViewTextBoxColumn
    Friend WithEvents colPrecio As DataGridViewTextBoxColumn
    Friend WithEvents colBonif As DataGridViewTextBoxColumn
    Friend WithEvents colIva As DataGridViewTextBoxColumn
    Friend WithEvents colSubtotal As DataGridViewTextBoxColumn
End Class
