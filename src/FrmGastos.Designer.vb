<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmGastos
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.gbxGasto = New System.Windows.Forms.GroupBox()
        Me.lblProveedor = New System.Windows.Forms.Label()
        Me.lblTipo = New System.Windows.Forms.Label()
        Me.cbxTipo = New System.Windows.Forms.ComboBox()
        Me.lblComprobante = New System.Windows.Forms.Label()
        Me.txtComprobante = New System.Windows.Forms.TextBox()
        Me.lblFecha = New System.Windows.Forms.Label()
        Me.dtpFecha = New System.Windows.Forms.DateTimePicker()
        Me.lblVencimiento = New System.Windows.Forms.Label()
        Me.dtpVencimiento = New System.Windows.Forms.DateTimePicker()
        Me.lblDescripcion = New System.Windows.Forms.Label()
        Me.txtDescripcion = New System.Windows.Forms.TextBox()
        Me.lblRecordatorio = New System.Windows.Forms.Label()
        Me.nudRecordatorio = New System.Windows.Forms.NumericUpDown()
        Me.gbxLinea = New System.Windows.Forms.GroupBox()
        Me.chkImpuesto = New System.Windows.Forms.CheckBox()
        Me.cbxConcepto = New System.Windows.Forms.ComboBox()
        Me.lblDescripcionLinea = New System.Windows.Forms.Label()
        Me.txtDescripcionLinea = New System.Windows.Forms.TextBox()
        Me.lblCantidad = New System.Windows.Forms.Label()
        Me.txtCantidad = New System.Windows.Forms.TextBox()
        Me.lblImporte = New System.Windows.Forms.Label()
        Me.txtImporte = New System.Windows.Forms.TextBox()
        Me.cbxMoneda = New System.Windows.Forms.ComboBox()
        Me.btnAgregar = New System.Windows.Forms.Button()
        Me.dgvLineas = New System.Windows.Forms.DataGridView()
        Me.colTipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDescripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCantidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colImporte = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMoneda = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSubtotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsLineas = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnQuitar = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.gbxGasto.SuspendLayout()
        CType(Me.nudRecordatorio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxLinea.SuspendLayout()
        CType(Me.dgvLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsLineas.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbxGasto
        '
        Me.gbxGasto.Controls.Add(Me.lblProveedor)
        Me.gbxGasto.Controls.Add(Me.lblTipo)
        Me.gbxGasto.Controls.Add(Me.cbxTipo)
        Me.gbxGasto.Controls.Add(Me.lblComprobante)
        Me.gbxGasto.Controls.Add(Me.txtComprobante)
        Me.gbxGasto.Controls.Add(Me.lblFecha)
        Me.gbxGasto.Controls.Add(Me.dtpFecha)
        Me.gbxGasto.Controls.Add(Me.lblVencimiento)
        Me.gbxGasto.Controls.Add(Me.dtpVencimiento)
        Me.gbxGasto.Controls.Add(Me.lblDescripcion)
        Me.gbxGasto.Controls.Add(Me.txtDescripcion)
        Me.gbxGasto.Controls.Add(Me.lblRecordatorio)
        Me.gbxGasto.Controls.Add(Me.nudRecordatorio)
        Me.gbxGasto.ForeColor = System.Drawing.Color.White
        Me.gbxGasto.Location = New System.Drawing.Point(12, 8)
        Me.gbxGasto.Name = "gbxGasto"
        Me.gbxGasto.Size = New System.Drawing.Size(660, 130)
        Me.gbxGasto.TabIndex = 0
        Me.gbxGasto.TabStop = False
        Me.gbxGasto.Text = "Gasto"
        '
        'lblProveedor
        '
        Me.lblProveedor.AutoSize = True
        Me.lblProveedor.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblProveedor.Location = New System.Drawing.Point(12, 20)
        Me.lblProveedor.Name = "lblProveedor"
        Me.lblProveedor.Text = "Proveedor:"
        '
        'lblTipo
        '
        Me.lblTipo.AutoSize = True
        Me.lblTipo.Location = New System.Drawing.Point(12, 47)
        Me.lblTipo.Name = "lblTipo"
        Me.lblTipo.Text = "Tipo:"
        '
        'cbxTipo
        '
        Me.cbxTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxTipo.Items.AddRange(New Object() {"A", "B", "C", "X", "TICKET"})
        Me.cbxTipo.Location = New System.Drawing.Point(105, 44)
        Me.cbxTipo.Name = "cbxTipo"
        Me.cbxTipo.Size = New System.Drawing.Size(80, 21)
        Me.cbxTipo.TabIndex = 1
        '
        'lblComprobante
        '
        Me.lblComprobante.AutoSize = True
        Me.lblComprobante.Location = New System.Drawing.Point(200, 47)
        Me.lblComprobante.Name = "lblComprobante"
        Me.lblComprobante.Text = "Comprobante:"
        '
        'txtComprobante
        '
        Me.txtComprobante.Location = New System.Drawing.Point(300, 44)
        Me.txtComprobante.Name = "txtComprobante"
        Me.txtComprobante.Size = New System.Drawing.Size(150, 21)
        Me.txtComprobante.TabIndex = 2
        '
        'lblFecha
        '
        Me.lblFecha.AutoSize = True
        Me.lblFecha.Location = New System.Drawing.Point(12, 74)
        Me.lblFecha.Name = "lblFecha"
        Me.lblFecha.Text = "Fecha:"
        '
        'dtpFecha
        '
        Me.dtpFecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecha.Location = New System.Drawing.Point(105, 71)
        Me.dtpFecha.Name = "dtpFecha"
        Me.dtpFecha.Size = New System.Drawing.Size(100, 21)
        Me.dtpFecha.TabIndex = 3
        '
        'lblVencimiento
        '
        Me.lblVencimiento.AutoSize = True
        Me.lblVencimiento.Location = New System.Drawing.Point(220, 74)
        Me.lblVencimiento.Name = "lblVencimiento"
        Me.lblVencimiento.Text = "Vencimiento:"
        '
        'dtpVencimiento
        '
        Me.dtpVencimiento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpVencimiento.Location = New System.Drawing.Point(320, 71)
        Me.dtpVencimiento.Name = "dtpVencimiento"
        Me.dtpVencimiento.Size = New System.Drawing.Size(100, 21)
        Me.dtpVencimiento.TabIndex = 4
        '
        'lblRecordatorio
        '
        Me.lblRecordatorio.AutoSize = True
        Me.lblRecordatorio.Location = New System.Drawing.Point(440, 74)
        Me.lblRecordatorio.Name = "lblRecordatorio"
        Me.lblRecordatorio.Text = "Aviso (días antes):"
        '
        'nudRecordatorio
        '
        Me.nudRecordatorio.Location = New System.Drawing.Point(580, 71)
        Me.nudRecordatorio.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.nudRecordatorio.Name = "nudRecordatorio"
        Me.nudRecordatorio.Size = New System.Drawing.Size(60, 21)
        Me.nudRecordatorio.TabIndex = 5
        '
        'lblDescripcion
        '
        Me.lblDescripcion.AutoSize = True
        Me.lblDescripcion.Location = New System.Drawing.Point(12, 101)
        Me.lblDescripcion.Name = "lblDescripcion"
        Me.lblDescripcion.Text = "Descripción:"
        '
        'txtDescripcion
        '
        Me.txtDescripcion.Location = New System.Drawing.Point(105, 98)
        Me.txtDescripcion.Name = "txtDescripcion"
        Me.txtDescripcion.Size = New System.Drawing.Size(535, 21)
        Me.txtDescripcion.TabIndex = 6
        '
        'gbxLinea
        '
        Me.gbxLinea.Controls.Add(Me.chkImpuesto)
        Me.gbxLinea.Controls.Add(Me.cbxConcepto)
        Me.gbxLinea.Controls.Add(Me.lblDescripcionLinea)
        Me.gbxLinea.Controls.Add(Me.txtDescripcionLinea)
        Me.gbxLinea.Controls.Add(Me.lblCantidad)
        Me.gbxLinea.Controls.Add(Me.txtCantidad)
        Me.gbxLinea.Controls.Add(Me.lblImporte)
        Me.gbxLinea.Controls.Add(Me.txtImporte)
        Me.gbxLinea.Controls.Add(Me.cbxMoneda)
        Me.gbxLinea.Controls.Add(Me.btnAgregar)
        Me.gbxLinea.ForeColor = System.Drawing.Color.White
        Me.gbxLinea.Location = New System.Drawing.Point(12, 144)
        Me.gbxLinea.Name = "gbxLinea"
        Me.gbxLinea.Size = New System.Drawing.Size(660, 80)
        Me.gbxLinea.TabIndex = 7
        Me.gbxLinea.TabStop = False
        Me.gbxLinea.Text = "Línea"
        '
        'chkImpuesto
        '
        Me.chkImpuesto.AutoSize = True
        Me.chkImpuesto.Location = New System.Drawing.Point(12, 22)
        Me.chkImpuesto.Name = "chkImpuesto"
        Me.chkImpuesto.TabIndex = 0
        Me.chkImpuesto.Text = "Impuesto"
        '
        'cbxConcepto
        '
        Me.cbxConcepto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxConcepto.Location = New System.Drawing.Point(105, 20)
        Me.cbxConcepto.Name = "cbxConcepto"
        Me.cbxConcepto.Size = New System.Drawing.Size(220, 21)
        Me.cbxConcepto.TabIndex = 1
        '
        'lblDescripcionLinea
        '
        Me.lblDescripcionLinea.AutoSize = True
        Me.lblDescripcionLinea.Location = New System.Drawing.Point(335, 23)
        Me.lblDescripcionLinea.Name = "lblDescripcionLinea"
        Me.lblDescripcionLinea.Text = "Detalle:"
        '
        'txtDescripcionLinea
        '
        Me.txtDescripcionLinea.Location = New System.Drawing.Point(395, 20)
        Me.txtDescripcionLinea.Name = "txtDescripcionLinea"
        Me.txtDescripcionLinea.Size = New System.Drawing.Size(245, 21)
        Me.txtDescripcionLinea.TabIndex = 2
        '
        'lblCantidad
        '
        Me.lblCantidad.AutoSize = True
        Me.lblCantidad.Location = New System.Drawing.Point(12, 51)
        Me.lblCantidad.Name = "lblCantidad"
        Me.lblCantidad.Text = "Cantidad:"
        '
        'txtCantidad
        '
        Me.txtCantidad.Location = New System.Drawing.Point(105, 48)
        Me.txtCantidad.Name = "txtCantidad"
        Me.txtCantidad.Size = New System.Drawing.Size(60, 21)
        Me.txtCantidad.TabIndex = 3
        Me.txtCantidad.Text = "1"
        '
        'lblImporte
        '
        Me.lblImporte.AutoSize = True
        Me.lblImporte.Location = New System.Drawing.Point(180, 51)
        Me.lblImporte.Name = "lblImporte"
        Me.lblImporte.Text = "Importe:"
        '
        'txtImporte
        '
        Me.txtImporte.Location = New System.Drawing.Point(245, 48)
        Me.txtImporte.Name = "txtImporte"
        Me.txtImporte.Size = New System.Drawing.Size(100, 21)
        Me.txtImporte.TabIndex = 4
        '
        'cbxMoneda
        '
        Me.cbxMoneda.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxMoneda.Location = New System.Drawing.Point(355, 48)
        Me.cbxMoneda.Name = "cbxMoneda"
        Me.cbxMoneda.Size = New System.Drawing.Size(150, 21)
        Me.cbxMoneda.TabIndex = 5
        '
        'btnAgregar
        '
        Me.btnAgregar.ForeColor = System.Drawing.Color.Black
        Me.btnAgregar.Location = New System.Drawing.Point(540, 46)
        Me.btnAgregar.Name = "btnAgregar"
        Me.btnAgregar.Size = New System.Drawing.Size(100, 25)
        Me.btnAgregar.TabIndex = 6
        Me.btnAgregar.Text = "Agregar"
        '
        'dgvLineas
        '
        Me.dgvLineas.AllowUserToAddRows = False
        Me.dgvLineas.AllowUserToDeleteRows = False
        Me.dgvLineas.AutoGenerateColumns = False
        Me.dgvLineas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colTipo, Me.colDescripcion, Me.colCantidad, Me.colImporte, Me.colMoneda, Me.colSubtotal})
        Me.dgvLineas.ContextMenuStrip = Me.cmsLineas
        Me.dgvLineas.Location = New System.Drawing.Point(12, 230)
        Me.dgvLineas.MultiSelect = False
        Me.dgvLineas.Name = "dgvLineas"
        Me.dgvLineas.ReadOnly = True
        Me.dgvLineas.RowHeadersVisible = False
        Me.dgvLineas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvLineas.Size = New System.Drawing.Size(660, 170)
        Me.dgvLineas.TabIndex = 8
        '
        'colTipo
        '
        Me.colTipo.DataPropertyName = "v_Tipo"
        Me.colTipo.HeaderText = "Concepto"
        Me.colTipo.Name = "colTipo"
        Me.colTipo.Width = 160
        '
        'colDescripcion
        '
        Me.colDescripcion.DataPropertyName = "descripcion"
        Me.colDescripcion.HeaderText = "Detalle"
        Me.colDescripcion.Name = "colDescripcion"
        Me.colDescripcion.Width = 190
        '
        'colCantidad
        '
        Me.colCantidad.DataPropertyName = "cantidad"
        Me.colCantidad.DefaultCellStyle.Format = "N2"
        Me.colCantidad.HeaderText = "Cantidad"
        Me.colCantidad.Name = "colCantidad"
        Me.colCantidad.Width = 70
        '
        'colImporte
        '
        Me.colImporte.DataPropertyName = "importe"
        Me.colImporte.DefaultCellStyle.Format = "N2"
        Me.colImporte.HeaderText = "Importe"
        Me.colImporte.Name = "colImporte"
        Me.colImporte.Width = 80
        '
        'colMoneda
        '
        Me.colMoneda.DataPropertyName = "v_moneda"
        Me.colMoneda.HeaderText = "Moneda"
        Me.colMoneda.Name = "colMoneda"
        Me.colMoneda.Width = 60
        '
        'colSubtotal
        '
        Me.colSubtotal.DataPropertyName = "vSubtotal"
        Me.colSubtotal.DefaultCellStyle.Format = "N2"
        Me.colSubtotal.HeaderText = "Subtotal"
        Me.colSubtotal.Name = "colSubtotal"
        Me.colSubtotal.Width = 90
        '
        'cmsLineas
        '
        Me.cmsLineas.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnQuitar})
        Me.cmsLineas.Name = "cmsLineas"
        '
        'btnQuitar
        '
        Me.btnQuitar.Name = "btnQuitar"
        Me.btnQuitar.Text = "Quitar Línea"
        '
        'lblTotal
        '
        Me.lblTotal.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblTotal.ForeColor = System.Drawing.Color.White
        Me.lblTotal.Location = New System.Drawing.Point(12, 410)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(400, 20)
        Me.lblTotal.Text = "Total $: 0,00"
        '
        'btnAceptar
        '
        Me.btnAceptar.Location = New System.Drawing.Point(486, 406)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(90, 28)
        Me.btnAceptar.TabIndex = 9
        Me.btnAceptar.Text = "Aceptar"
        '
        'btnCancelar
        '
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancelar.Location = New System.Drawing.Point(582, 406)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(90, 28)
        Me.btnCancelar.TabIndex = 10
        Me.btnCancelar.Text = "Cancelar"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'FrmGastos
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.CancelButton = Me.btnCancelar
        Me.ClientSize = New System.Drawing.Size(684, 444)
        Me.Controls.Add(Me.gbxGasto)
        Me.Controls.Add(Me.gbxLinea)
        Me.Controls.Add(Me.dgvLineas)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.btnCancelar)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "FrmGastos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nuevo Gasto"
        Me.gbxGasto.ResumeLayout(False)
        Me.gbxGasto.PerformLayout()
        CType(Me.nudRecordatorio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxLinea.ResumeLayout(False)
        Me.gbxLinea.PerformLayout()
        CType(Me.dgvLineas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsLineas.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbxGasto As System.Windows.Forms.GroupBox
    Friend WithEvents lblProveedor As System.Windows.Forms.Label
    Friend WithEvents lblTipo As System.Windows.Forms.Label
    Friend WithEvents cbxTipo As System.Windows.Forms.ComboBox
    Friend WithEvents lblComprobante As System.Windows.Forms.Label
    Friend WithEvents txtComprobante As System.Windows.Forms.TextBox
    Friend WithEvents lblFecha As System.Windows.Forms.Label
    Friend WithEvents dtpFecha As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblVencimiento As System.Windows.Forms.Label
    Friend WithEvents dtpVencimiento As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDescripcion As System.Windows.Forms.Label
    Friend WithEvents txtDescripcion As System.Windows.Forms.TextBox
    Friend WithEvents lblRecordatorio As System.Windows.Forms.Label
    Friend WithEvents nudRecordatorio As System.Windows.Forms.NumericUpDown
    Friend WithEvents gbxLinea As System.Windows.Forms.GroupBox
    Friend WithEvents chkImpuesto As System.Windows.Forms.CheckBox
    Friend WithEvents cbxConcepto As System.Windows.Forms.ComboBox
    Friend WithEvents lblDescripcionLinea As System.Windows.Forms.Label
    Friend WithEvents txtDescripcionLinea As System.Windows.Forms.TextBox
    Friend WithEvents lblCantidad As System.Windows.Forms.Label
    Friend WithEvents txtCantidad As System.Windows.Forms.TextBox
    Friend WithEvents lblImporte As System.Windows.Forms.Label
    Friend WithEvents txtImporte As System.Windows.Forms.TextBox
    Friend WithEvents cbxMoneda As System.Windows.Forms.ComboBox
    Friend WithEvents btnAgregar As System.Windows.Forms.Button
    Friend WithEvents dgvLineas As System.Windows.Forms.DataGridView
    Friend WithEvents colTipo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDescripcion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCantidad As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colImporte As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMoneda As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSubtotal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmsLineas As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnQuitar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
End Class
