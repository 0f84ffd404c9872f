<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DlgTransferenciasARendir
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.dgvTransferencias = New System.Windows.Forms.DataGridView()
        Me.colCheck = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colNroReferencia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNroCuenta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNroComprobante = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCliente = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUsuario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColImporte = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cbxBancoSucursalCuenta = New System.Windows.Forms.ComboBox()
        Me.lblDesde = New System.Windows.Forms.Label()
        Me.lblCuentas = New System.Windows.Forms.Label()
        Me.dtpDesde = New System.Windows.Forms.DateTimePicker()
        Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnBuscar = New System.Windows.Forms.Button()
        Me.lblResultadosBusqueda = New System.Windows.Forms.Label()
        Me.tmrMsj = New System.Windows.Forms.Timer(Me.components)
        Me.lblUsuario = New System.Windows.Forms.Label()
        Me.cbxUsuario = New System.Windows.Forms.ComboBox()
        Me.GridFinder1 = New modTesoreria.GridFinder()
        Me.cmtTransferenciasArendir = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MarcarSeleccionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.dgvTransferencias, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmtTransferenciasArendir.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnAceptar
        '
        Me.btnAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAceptar.Location = New System.Drawing.Point(699, 307)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(75, 23)
        Me.btnAceptar.TabIndex = 0
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.Location = New System.Drawing.Point(780, 307)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(75, 23)
        Me.btnCancelar.TabIndex = 0
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'dgvTransferencias
        '
        Me.dgvTransferencias.AllowUserToAddRows = False
        Me.dgvTransferencias.AllowUserToDeleteRows = False
        Me.dgvTransferencias.AllowUserToResizeRows = False
        Me.dgvTransferencias.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvTransferencias.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvTransferencias.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvTransferencias.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTransferencias.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCheck, Me.colNroReferencia, Me.colFecha, Me.colNroCuenta, Me.colNroComprobante, Me.colCliente, Me.colUsuario, Me.ColImporte})
        Me.dgvTransferencias.ContextMenuStrip = Me.cmtTransferenciasArendir
        Me.dgvTransferencias.Location = New System.Drawing.Point(13, 66)
        Me.dgvTransferencias.Name = "dgvTransferencias"
        Me.dgvTransferencias.ReadOnly = True
        Me.dgvTransferencias.RowHeadersVisible = False
        Me.dgvTransferencias.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvTransferencias.Size = New System.Drawing.Size(842, 235)
        Me.dgvTransferencias.TabIndex = 1
        '
        'colCheck
        '
        Me.colCheck.HeaderText = ""
        Me.colCheck.Name = "colCheck"
        Me.colCheck.ReadOnly = True
        Me.colCheck.Width = 35
        '
        'colNroReferencia
        '
        Me.colNroReferencia.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colNroReferencia.DataPropertyName = "vNroReferencia"
        Me.colNroReferencia.HeaderText = "Nro. Referencia"
        Me.colNroReferencia.Name = "colNroReferencia"
        Me.colNroReferencia.ReadOnly = True
        Me.colNroReferencia.Width = 107
        '
        'colFecha
        '
        Me.colFecha.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colFecha.DataPropertyName = "vFecha"
        Me.colFecha.HeaderText = "Fecha"
        Me.colFecha.Name = "colFecha"
        Me.colFecha.ReadOnly = True
        Me.colFecha.Width = 62
        '
        'colNroCuenta
        '
        Me.colNroCuenta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colNroCuenta.DataPropertyName = "vNroDescCuenta"
        Me.colNroCuenta.HeaderText = "Nro. Cuenta"
        Me.colNroCuenta.Name = "colNroCuenta"
        Me.colNroCuenta.ReadOnly = True
        Me.colNroCuenta.Width = 89
        '
        'colNroComprobante
        '
        Me.colNroComprobante.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colNroComprobante.DataPropertyName = "vNroComprobante"
        Me.colNroComprobante.HeaderText = "Nro. Comprobante"
        Me.colNroComprobante.Name = "colNroComprobante"
        Me.colNroComprobante.ReadOnly = True
        Me.colNroComprobante.Width = 118
        '
        'colCliente
        '
        Me.colCliente.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colCliente.DataPropertyName = "vNombreCliente"
        Me.colCliente.HeaderText = "Cliente"
        Me.colCliente.Name = "colCliente"
        Me.colCliente.ReadOnly = True
        Me.colCliente.Width = 64
        '
        'colUsuario
        '
        Me.colUsuario.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colUsuario.DataPropertyName = "vNombreUsuarioProceso"
        Me.colUsuario.HeaderText = "Usuario"
        Me.colUsuario.Name = "colUsuario"
        Me.colUsuario.ReadOnly = True
        Me.colUsuario.Width = 68
        '
        'ColImporte
        '
        Me.ColImporte.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColImporte.DataPropertyName = "vImporte"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "C2"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.ColImporte.DefaultCellStyle = DataGridViewCellStyle5
        Me.ColImporte.HeaderText = "Importe"
        Me.ColImporte.Name = "ColImporte"
        Me.ColImporte.ReadOnly = True
        Me.ColImporte.Width = 67
        '
        'cbxBancoSucursalCuenta
        '
        Me.cbxBancoSucursalCuenta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxBancoSucursalCuenta.FormattingEnabled = True
        Me.cbxBancoSucursalCuenta.Location = New System.Drawing.Point(462, 24)
        Me.cbxBancoSucursalCuenta.Name = "cbxBancoSucursalCuenta"
        Me.cbxBancoSucursalCuenta.Size = New System.Drawing.Size(171, 21)
        Me.cbxBancoSucursalCuenta.TabIndex = 3
        '
        'lblDesde
        '
        Me.lblDesde.AutoSize = True
        Me.lblDesde.Location = New System.Drawing.Point(234, 9)
        Me.lblDesde.Name = "lblDesde"
        Me.lblDesde.Size = New System.Drawing.Size(41, 13)
        Me.lblDesde.TabIndex = 4
        Me.lblDesde.Text = "Desde:"
        '
        'lblCuentas
        '
        Me.lblCuentas.AutoSize = True
        Me.lblCuentas.Location = New System.Drawing.Point(463, 7)
        Me.lblCuentas.Name = "lblCuentas"
        Me.lblCuentas.Size = New System.Drawing.Size(44, 13)
        Me.lblCuentas.TabIndex = 5
        Me.lblCuentas.Text = "Cuenta:"
        '
        'dtpDesde
        '
        Me.dtpDesde.CustomFormat = "dd/MM/yy"
        Me.dtpDesde.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDesde.Location = New System.Drawing.Point(232, 25)
        Me.dtpDesde.Name = "dtpDesde"
        Me.dtpDesde.Size = New System.Drawing.Size(100, 20)
        Me.dtpDesde.TabIndex = 6
        Me.dtpDesde.Value = New Date(2024, 10, 3, 0, 0, 0, 0)
        '
        'dtpHasta
        '
        Me.dtpHasta.CustomFormat = "dd/MM/yy"
        Me.dtpHasta.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpHasta.Location = New System.Drawing.Point(347, 24)
        Me.dtpHasta.Name = "dtpHasta"
        Me.dtpHasta.Size = New System.Drawing.Size(100, 20)
        Me.dtpHasta.TabIndex = 8
        Me.dtpHasta.Value = New Date(2024, 10, 3, 0, 0, 0, 0)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(344, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Hasta:"
        '
        'btnBuscar
        '
        Me.btnBuscar.Image = My.Resources.Resources.buscar
        Me.btnBuscar.Location = New System.Drawing.Point(816, 21)
        Me.btnBuscar.Name = "btnBuscar"
        Me.btnBuscar.Size = New System.Drawing.Size(35, 24)
        Me.btnBuscar.TabIndex = 9
        Me.btnBuscar.UseVisualStyleBackColor = True
        '
        'lblResultadosBusqueda
        '
        Me.lblResultadosBusqueda.AutoSize = True
        Me.lblResultadosBusqueda.ForeColor = System.Drawing.Color.Red
        Me.lblResultadosBusqueda.Location = New System.Drawing.Point(234, 48)
        Me.lblResultadosBusqueda.Name = "lblResultadosBusqueda"
        Me.lblResultadosBusqueda.Size = New System.Drawing.Size(153, 13)
        Me.lblResultadosBusqueda.TabIndex = 10
        Me.lblResultadosBusqueda.Text = "* No se encontraron resultados"
        Me.lblResultadosBusqueda.Visible = False
        '
        'tmrMsj
        '
        Me.tmrMsj.Interval = 3000
        '
        'lblUsuario
        '
        Me.lblUsuario.AutoSize = True
        Me.lblUsuario.Location = New System.Drawing.Point(640, 7)
        Me.lblUsuario.Name = "lblUsuario"
        Me.lblUsuario.Size = New System.Drawing.Size(46, 13)
        Me.lblUsuario.TabIndex = 12
        Me.lblUsuario.Text = "Usuario:"
        '
        'cbxUsuario
        '
        Me.cbxUsuario.FormattingEnabled = True
        Me.cbxUsuario.Location = New System.Drawing.Point(639, 24)
        Me.cbxUsuario.Name = "cbxUsuario"
        Me.cbxUsuario.Size = New System.Drawing.Size(171, 21)
        Me.cbxUsuario.TabIndex = 11
        '
        'GridFinder1
        '
        Me.GridFinder1.Location = New System.Drawing.Point(12, 7)
        Me.GridFinder1.Name = "GridFinder1"
        Me.GridFinder1.Size = New System.Drawing.Size(214, 53)
        Me.GridFinder1.TabIndex = 2
        '
        'cmtTransferenciasArendir
        '
        Me.cmtTransferenciasArendir.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MarcarSeleccionToolStripMenuItem})
        Me.cmtTransferenciasArendir.Name = "cmtTransferenciasArendir"
        Me.cmtTransferenciasArendir.Size = New System.Drawing.Size(181, 48)
        '
        'MarcarSeleccionToolStripMenuItem
        '
        Me.MarcarSeleccionToolStripMenuItem.Name = "MarcarSeleccionToolStripMenuItem"
        Me.MarcarSeleccionToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.MarcarSeleccionToolStripMenuItem.Text = "Marcar Seleccion"
        '
        'DlgTransferenciasARendir
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(867, 342)
        Me.Controls.Add(Me.lblUsuario)
        Me.Controls.Add(Me.cbxUsuario)
        Me.Controls.Add(Me.lblResultadosBusqueda)
        Me.Controls.Add(Me.btnBuscar)
        Me.Controls.Add(Me.dtpHasta)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dtpDesde)
        Me.Controls.Add(Me.lblCuentas)
        Me.Controls.Add(Me.lblDesde)
        Me.Controls.Add(Me.cbxBancoSucursalCuenta)
        Me.Controls.Add(Me.dgvTransferencias)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.GridFinder1)
        Me.Name = "DlgTransferenciasARendir"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Transferencias a Rendir"
        CType(Me.dgvTransferencias, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmtTransferenciasArendir.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents dgvTransferencias As System.Windows.Forms.DataGridView
    Friend WithEvents GridFinder1 As modTesoreria.GridFinder
    Friend WithEvents cbxBancoSucursalCuenta As System.Windows.Forms.ComboBox
    Friend WithEvents lblDesde As Label
    Friend WithEvents lblCuentas As Label
    Friend WithEvents dtpDesde As DateTimePicker
    Friend WithEvents dtpHasta As DateTimePicker
    Friend WithEvents Label1 As Label
    Friend WithEvents btnBuscar As Button
    Friend WithEvents lblResultadosBusqueda As Label
    Friend WithEvents tmrMsj As Timer
    Friend WithEvents lblUsuario As Label
    Friend WithEvents cbxUsuario As ComboBox
    Friend WithEvents colCheck As DataGridViewCheckBoxColumn
    Friend WithEvents colNroReferencia As DataGridViewTextBoxColumn
    Friend WithEvents colFecha As DataGridViewTextBoxColumn
    Friend WithEvents colNroCuenta As DataGridViewTextBoxColumn
    Friend WithEvents colNroComprobante As DataGridViewTextBoxColumn
    Friend WithEvents colCliente As DataGridViewTextBoxColumn
    Friend WithEvents colUsuario As DataGridViewTextBoxColumn
    Friend WithEvents ColImporte As DataGridViewTextBoxColumn
    Friend WithEvents cmtTransferenciasArendir As ContextMenuStrip
    Friend WithEvents MarcarSeleccionToolStripMenuItem As ToolStripMenuItem
End Class
