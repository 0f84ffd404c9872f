<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmOperacionesBancarias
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmOperacionesBancarias))
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.gbxBuscar = New System.Windows.Forms.GroupBox()
        Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
        Me.dtpDesde = New System.Windows.Forms.DateTimePicker()
        Me.btnBuscar = New System.Windows.Forms.Button()
        Me.lblHasta = New System.Windows.Forms.Label()
        Me.lblDesde = New System.Windows.Forms.Label()
        Me.spcTodo = New System.Windows.Forms.SplitContainer()
        Me.dgvBancoOp = New System.Windows.Forms.DataGridView()
        Me.colOpFecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOpNro = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOpTipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOpFechaDiferida = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOpMoneda = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOpImporte = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOpOrigen = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOpDestino = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOpRealiza = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOpObservacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsBancoOp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnImprimir = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnBilletes = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnEliminar = New System.Windows.Forms.ToolStripMenuItem()
        Me.dgvCheques = New System.Windows.Forms.DataGridView()
        Me.colChequeNro = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colChequeBanco = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colChequeImporte = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lklDepositos = New System.Windows.Forms.LinkLabel()
        Me.lklExtracciones = New System.Windows.Forms.LinkLabel()
        Me.lklTransferencias = New System.Windows.Forms.LinkLabel()
        Me.lklCobros = New System.Windows.Forms.LinkLabel()
        Me.lklTransfARendir = New System.Windows.Forms.LinkLabel()
        Me.gbxBuscar.SuspendLayout()
        CType(Me.spcTodo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcTodo.Panel1.SuspendLayout()
        Me.spcTodo.Panel2.SuspendLayout()
        Me.spcTodo.SuspendLayout()
        CType(Me.dgvBancoOp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsBancoOp.SuspendLayout()
        CType(Me.dgvCheques, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbxBuscar
        '
        Me.gbxBuscar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxBuscar.Controls.Add(Me.dtpHasta)
        Me.gbxBuscar.Controls.Add(Me.dtpDesde)
        Me.gbxBuscar.Controls.Add(Me.btnBuscar)
        Me.gbxBuscar.Controls.Add(Me.lblHasta)
        Me.gbxBuscar.Controls.Add(Me.lblDesde)
        Me.gbxBuscar.Location = New System.Drawing.Point(12, 12)
        Me.gbxBuscar.Name = "gbxBuscar"
        Me.gbxBuscar.Size = New System.Drawing.Size(709, 48)
        Me.gbxBuscar.TabIndex = 0
        Me.gbxBuscar.TabStop = False
        Me.gbxBuscar.Text = "Buscar"
        '
        'dtpHasta
        '
        Me.dtpHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpHasta.Location = New System.Drawing.Point(207, 18)
        Me.dtpHasta.Name = "dtpHasta"
        Me.dtpHasta.Size = New System.Drawing.Size(93, 20)
        Me.dtpHasta.TabIndex = 2
        '
        'dtpDesde
        '
        Me.dtpDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDesde.Location = New System.Drawing.Point(63, 18)
        Me.dtpDesde.Name = "dtpDesde"
        Me.dtpDesde.Size = New System.Drawing.Size(93, 20)
        Me.dtpDesde.TabIndex = 2
        '
        'btnBuscar
        '
        Me.btnBuscar.Image = CType(resources.GetObject("btnBuscar.Image"), System.Drawing.Image)
        Me.btnBuscar.Location = New System.Drawing.Point(306, 15)
        Me.btnBuscar.Name = "btnBuscar"
        Me.btnBuscar.Size = New System.Drawing.Size(75, 27)
        Me.btnBuscar.TabIndex = 1
        Me.btnBuscar.Text = "Buscar"
        Me.btnBuscar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnBuscar.UseVisualStyleBackColor = True
        '
        'lblHasta
        '
        Me.lblHasta.AutoSize = True
        Me.lblHasta.Location = New System.Drawing.Point(163, 20)
        Me.lblHasta.Name = "lblHasta"
        Me.lblHasta.Size = New System.Drawing.Size(38, 13)
        Me.lblHasta.TabIndex = 0
        Me.lblHasta.Text = "Hasta:"
        '
        'lblDesde
        '
        Me.lblDesde.AutoSize = True
        Me.lblDesde.Location = New System.Drawing.Point(16, 20)
        Me.lblDesde.Name = "lblDesde"
        Me.lblDesde.Size = New System.Drawing.Size(41, 13)
        Me.lblDesde.TabIndex = 0
        Me.lblDesde.Text = "Desde:"
        '
        'spcTodo
        '
        Me.spcTodo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.spcTodo.Location = New System.Drawing.Point(13, 92)
        Me.spcTodo.Name = "spcTodo"
        '
        'spcTodo.Panel1
        '
        Me.spcTodo.Panel1.Controls.Add(Me.dgvBancoOp)
        '
        'spcTodo.Panel2
        '
        Me.spcTodo.Panel2.Controls.Add(Me.dgvCheques)
        Me.spcTodo.Size = New System.Drawing.Size(709, 427)
        Me.spcTodo.SplitterDistance = 433
        Me.spcTodo.SplitterWidth = 8
        Me.spcTodo.TabIndex = 1
        '
        'dgvBancoOp
        '
        Me.dgvBancoOp.AllowUserToAddRows = False
        Me.dgvBancoOp.AllowUserToDeleteRows = False
        Me.dgvBancoOp.AllowUserToResizeRows = False
        Me.dgvBancoOp.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvBancoOp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvBancoOp.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colOpFecha, Me.colOpNro, Me.colOpTipo, Me.colOpFechaDiferida, Me.colOpMoneda, Me.colOpImporte, Me.colOpOrigen, Me.colOpDestino, Me.colOpRealiza, Me.colOpObservacion})
        Me.dgvBancoOp.ContextMenuStrip = Me.cmsBancoOp
        Me.dgvBancoOp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvBancoOp.Location = New System.Drawing.Point(0, 0)
        Me.dgvBancoOp.MultiSelect = False
        Me.dgvBancoOp.Name = "dgvBancoOp"
        Me.dgvBancoOp.ReadOnly = True
        Me.dgvBancoOp.RowHeadersVisible = False
        Me.dgvBancoOp.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvBancoOp.Size = New System.Drawing.Size(433, 427)
        Me.dgvBancoOp.TabIndex = 0
        '
        'colOpFecha
        '
        Me.colOpFecha.DataPropertyName = "fechahora"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.Format = "g"
        DataGridViewCellStyle8.NullValue = Nothing
        Me.colOpFecha.DefaultCellStyle = DataGridViewCellStyle8
        Me.colOpFecha.HeaderText = "Fecha"
        Me.colOpFecha.Name = "colOpFecha"
        Me.colOpFecha.ReadOnly = True
        Me.colOpFecha.Width = 62
        '
        'colOpNro
        '
        Me.colOpNro.DataPropertyName = "nro_referencia"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colOpNro.DefaultCellStyle = DataGridViewCellStyle9
        Me.colOpNro.HeaderText = "Nro"
        Me.colOpNro.Name = "colOpNro"
        Me.colOpNro.ReadOnly = True
        Me.colOpNro.Width = 49
        '
        'colOpTipo
        '
        Me.colOpTipo.DataPropertyName = "vTipo"
        Me.colOpTipo.HeaderText = "Operación"
        Me.colOpTipo.Name = "colOpTipo"
        Me.colOpTipo.ReadOnly = True
        Me.colOpTipo.Width = 81
        '
        'colOpFechaDiferida
        '
        Me.colOpFechaDiferida.DataPropertyName = "vFecha_diferida"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.Format = "d"
        DataGridViewCellStyle10.NullValue = Nothing
        Me.colOpFechaDiferida.DefaultCellStyle = DataGridViewCellStyle10
        Me.colOpFechaDiferida.HeaderText = "Fecha Diferida"
        Me.colOpFechaDiferida.Name = "colOpFechaDiferida"
        Me.colOpFechaDiferida.ReadOnly = True
        Me.colOpFechaDiferida.Width = 101
        '
        'colOpMoneda
        '
        Me.colOpMoneda.DataPropertyName = "vMonedaSimbolo"
        Me.colOpMoneda.HeaderText = ""
        Me.colOpMoneda.Name = "colOpMoneda"
        Me.colOpMoneda.ReadOnly = True
        Me.colOpMoneda.ToolTipText = "Moneda"
        Me.colOpMoneda.Width = 19
        '
        'colOpImporte
        '
        Me.colOpImporte.DataPropertyName = "importe"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.Format = "N2"
        DataGridViewCellStyle12.NullValue = Nothing
        Me.colOpImporte.DefaultCellStyle = DataGridViewCellStyle12
        Me.colOpImporte.HeaderText = "Importe"
        Me.colOpImporte.Name = "colOpImporte"
        Me.colOpImporte.ReadOnly = True
        Me.colOpImporte.Width = 67
        '
        'colOpOrigen
        '
        Me.colOpOrigen.DataPropertyName = "vOrigen"
        Me.colOpOrigen.HeaderText = "Origen"
        Me.colOpOrigen.Name = "colOpOrigen"
        Me.colOpOrigen.ReadOnly = True
        Me.colOpOrigen.Width = 63
        '
        'colOpDestino
        '
        Me.colOpDestino.DataPropertyName = "vDestino"
        Me.colOpDestino.HeaderText = "Destino"
        Me.colOpDestino.Name = "colOpDestino"
        Me.colOpDestino.ReadOnly = True
        Me.colOpDestino.Width = 68
        '
        'colOpRealiza
        '
        Me.colOpRealiza.DataPropertyName = "vRealizaAyN"
        Me.colOpRealiza.HeaderText = "Usuario"
        Me.colOpRealiza.Name = "colOpRealiza"
        Me.colOpRealiza.ReadOnly = True
        Me.colOpRealiza.Width = 68
        '
        'colOpObservacion
        '
        Me.colOpObservacion.DataPropertyName = "observacion"
        Me.colOpObservacion.HeaderText = "Observacion"
        Me.colOpObservacion.Name = "colOpObservacion"
        Me.colOpObservacion.ReadOnly = True
        Me.colOpObservacion.Width = 92
        '
        'cmsBancoOp
        '
        Me.cmsBancoOp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnImprimir, Me.btnBilletes, Me.btnEliminar})
        Me.cmsBancoOp.Name = "cmsBancoOp"
        Me.cmsBancoOp.Size = New System.Drawing.Size(213, 70)
        '
        'btnImprimir
        '
        Me.btnImprimir.Image = CType(resources.GetObject("btnImprimir.Image"), System.Drawing.Image)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(212, 22)
        Me.btnImprimir.Text = "Reimprimir"
        '
        'btnBilletes
        '
        Me.btnBilletes.Image = CType(resources.GetObject("btnBilletes.Image"), System.Drawing.Image)
        Me.btnBilletes.Name = "btnBilletes"
        Me.btnBilletes.Size = New System.Drawing.Size(212, 22)
        Me.btnBilletes.Text = "Reimprimir Detalle Billetes"
        '
        'btnEliminar
        '
        Me.btnEliminar.Image = CType(resources.GetObject("btnEliminar.Image"), System.Drawing.Image)
        Me.btnEliminar.Name = "btnEliminar"
        Me.btnEliminar.Size = New System.Drawing.Size(212, 22)
        Me.btnEliminar.Text = "Eliminar"
        '
        'dgvCheques
        '
        Me.dgvCheques.AllowUserToAddRows = False
        Me.dgvCheques.AllowUserToDeleteRows = False
        Me.dgvCheques.AllowUserToResizeRows = False
        Me.dgvCheques.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvCheques.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCheques.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colChequeNro, Me.colChequeBanco, Me.colChequeImporte})
        Me.dgvCheques.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvCheques.Location = New System.Drawing.Point(0, 0)
        Me.dgvCheques.MultiSelect = False
        Me.dgvCheques.Name = "dgvCheques"
        Me.dgvCheques.ReadOnly = True
        Me.dgvCheques.RowHeadersVisible = False
        Me.dgvCheques.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCheques.Size = New System.Drawing.Size(268, 427)
        Me.dgvCheques.TabIndex = 1
        '
        'colChequeNro
        '
        Me.colChequeNro.DataPropertyName = "v_comprobante"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colChequeNro.DefaultCellStyle = DataGridViewCellStyle11
        Me.colChequeNro.HeaderText = "Cheque Nro"
        Me.colChequeNro.Name = "colChequeNro"
        Me.colChequeNro.ReadOnly = True
        Me.colChequeNro.Width = 89
        '
        'colChequeBanco
        '
        Me.colChequeBanco.DataPropertyName = "v_banco"
        Me.colChequeBanco.HeaderText = "Banco"
        Me.colChequeBanco.Name = "colChequeBanco"
        Me.colChequeBanco.ReadOnly = True
        Me.colChequeBanco.Width = 63
        '
        'colChequeImporte
        '
        Me.colChequeImporte.DataPropertyName = "v_importe"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "N2"
        DataGridViewCellStyle13.NullValue = Nothing
        Me.colChequeImporte.DefaultCellStyle = DataGridViewCellStyle13
        Me.colChequeImporte.HeaderText = "Importe"
        Me.colChequeImporte.Name = "colChequeImporte"
        Me.colChequeImporte.ReadOnly = True
        Me.colChequeImporte.Width = 67
        '
        'lklDepositos
        '
        Me.lklDepositos.AutoEllipsis = True
        Me.lklDepositos.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lklDepositos.Location = New System.Drawing.Point(14, 69)
        Me.lklDepositos.Name = "lklDepositos"
        Me.lklDepositos.Size = New System.Drawing.Size(76, 18)
        Me.lklDepositos.TabIndex = 3
        Me.lklDepositos.TabStop = True
        Me.lklDepositos.Tag = "DEPOSITO"
        Me.lklDepositos.Text = "Depósitos"
        Me.lklDepositos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lklExtracciones
        '
        Me.lklExtracciones.AutoEllipsis = True
        Me.lklExtracciones.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lklExtracciones.Location = New System.Drawing.Point(114, 69)
        Me.lklExtracciones.Name = "lklExtracciones"
        Me.lklExtracciones.Size = New System.Drawing.Size(94, 18)
        Me.lklExtracciones.TabIndex = 3
        Me.lklExtracciones.TabStop = True
        Me.lklExtracciones.Tag = "EXTRACCION"
        Me.lklExtracciones.Text = "Extracciones"
        Me.lklExtracciones.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lklTransferencias
        '
        Me.lklTransferencias.AutoEllipsis = True
        Me.lklTransferencias.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lklTransferencias.Location = New System.Drawing.Point(232, 69)
        Me.lklTransferencias.Name = "lklTransferencias"
        Me.lklTransferencias.Size = New System.Drawing.Size(106, 18)
        Me.lklTransferencias.TabIndex = 3
        Me.lklTransferencias.TabStop = True
        Me.lklTransferencias.Tag = "TRANSFERENCIA"
        Me.lklTransferencias.Text = "Transferencias"
        Me.lklTransferencias.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lklCobros
        '
        Me.lklCobros.AutoEllipsis = True
        Me.lklCobros.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lklCobros.Location = New System.Drawing.Point(362, 69)
        Me.lklCobros.Name = "lklCobros"
        Me.lklCobros.Size = New System.Drawing.Size(61, 18)
        Me.lklCobros.TabIndex = 3
        Me.lklCobros.TabStop = True
        Me.lklCobros.Tag = "COBRO"
        Me.lklCobros.Text = "Cobros"
        Me.lklCobros.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lklTransfARendir
        '
        Me.lklTransfARendir.AutoEllipsis = True
        Me.lklTransfARendir.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lklTransfARendir.Location = New System.Drawing.Point(441, 69)
        Me.lklTransfARendir.Name = "lklTransfARendir"
        Me.lklTransfARendir.Size = New System.Drawing.Size(125, 18)
        Me.lklTransfARendir.TabIndex = 4
        Me.lklTransfARendir.TabStop = True
        Me.lklTransfARendir.Tag = "TRANSFERENCIA A RENDIR"
        Me.lklTransfARendir.Text = "Transf. a Rendir"
        Me.lklTransfARendir.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FrmOperacionesBancarias
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(734, 531)
        Me.Controls.Add(Me.lklTransfARendir)
        Me.Controls.Add(Me.lklCobros)
        Me.Controls.Add(Me.lklTransferencias)
        Me.Controls.Add(Me.spcTodo)
        Me.Controls.Add(Me.lklExtracciones)
        Me.Controls.Add(Me.gbxBuscar)
        Me.Controls.Add(Me.lklDepositos)
        Me.Name = "FrmOperacionesBancarias"
        Me.Text = "Operaciones Bancarias"
        Me.gbxBuscar.ResumeLayout(False)
        Me.gbxBuscar.PerformLayout()
        Me.spcTodo.Panel1.ResumeLayout(False)
        Me.spcTodo.Panel2.ResumeLayout(False)
        CType(Me.spcTodo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcTodo.ResumeLayout(False)
        CType(Me.dgvBancoOp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsBancoOp.ResumeLayout(False)
        CType(Me.dgvCheques, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gbxBuscar As GroupBox

    Friend WithEvents btnBuscar As Button
    Friend WithEvents lblHasta As Label
    Friend WithEvents lblDesde As Label
    Friend WithEvents spcTodo As SplitContainer
    Friend WithEvents lklCobros As LinkLabel
    Friend WithEvents lklTransferencias As LinkLabel
    Friend WithEvents lklExtracciones As LinkLabel
    Friend WithEvents lklDepositos As LinkLabel
    Friend WithEvents dtpHasta As DateTimePicker
    Friend WithEvents dtpDesde As DateTimePicker
    Friend WithEvents dgvBancoOp As DataGridView
    Friend WithEvents dgvCheques As DataGridView
    Friend WithEvents cmsBancoOp As ContextMenuStrip
    Friend WithEvents btnBilletes As ToolStripMenuItem
    Friend WithEvents btnEliminar As ToolStripMenuItem
    Friend WithEvents colOpFecha As DataGridViewTextBoxColumn
    Friend WithEvents colOpNro As DataGridViewTextBoxColumn
    Friend WithEvents colOpTipo As DataGridViewTextBoxColumn
    Friend WithEvents colOpFechaDiferida As DataGridViewTextBoxColumn
    Friend WithEvents colOpMoneda As DataGridViewTextBoxColumn
    Friend WithEvents colOpImporte As DataGridViewTextBoxColumn
    Friend WithEvents colOpOrigen As DataGridViewTextBoxColumn
    Friend WithEvents colOpDestino As DataGridViewTextBoxColumn
    Friend WithEvents colOpRealiza As DataGridViewTextBoxColumn
    Friend WithEvents colOpObservacion As DataGridViewTextBoxColumn
    Friend WithEvents colChequeNro As DataGridViewTextBoxColumn
    Friend WithEvents colChequeBanco As DataGridViewTextBoxColumn
    Friend WithEvents colChequeImporte As DataGridViewTextBoxColumn
    Friend WithEvents btnImprimir As ToolStripMenuItem
    Friend WithEvents lklTransfARendir As LinkLabel
End Class
