<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmBancoConciliacion
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmBancoConciliacion))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.gbxBuscar = New System.Windows.Forms.GroupBox()
        Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
        Me.dtpDesde = New System.Windows.Forms.DateTimePicker()
        Me.cbxBancoCuenta = New System.Windows.Forms.ComboBox()
        Me.cbxBanco = New System.Windows.Forms.ComboBox()
        Me.btnBuscar = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgvMovimientos = New System.Windows.Forms.DataGridView()
        Me.colImagen = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colConciliado = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colFecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colConcepto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CreditoDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DebitoDataGridView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAjuste = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colImporte = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSaldoConcil = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSaldo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOrigen = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUsuario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colObservacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsConciliacion = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnObservacion = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAjustar = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnModificarFecha = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnDesconciliar = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnSeparadorGastos = New System.Windows.Forms.ToolStripSeparator()
        Me.btnModificarGasto = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnModificarGastoConcepto = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnModificarGastoCtroCosto = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnModificarGastoImporte = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnModificarGastoCotizacion = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnModificarGastoPesos = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnEliminarGasto = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnSeparadorCheque = New System.Windows.Forms.ToolStripSeparator()
        Me.btnRechazarCheque = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnImprimir = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnCerrar = New System.Windows.Forms.Button()
        Me.lblCuentaBancaria = New System.Windows.Forms.Label()
        Me.tsControl = New System.Windows.Forms.ToolStrip()
        Me.btnIniciar = New System.Windows.Forms.ToolStripButton()
        Me.btnGuardar = New System.Windows.Forms.ToolStripButton()
        Me.btnCancelar = New System.Windows.Forms.ToolStripButton()
        Me.lklPendientes = New System.Windows.Forms.LinkLabel()
        Me.lblCantidad = New System.Windows.Forms.Label()
        Me.btnExcel = New System.Windows.Forms.Button()
        Me.lblAConciliar = New System.Windows.Forms.Label()
        Me.lblSaldoSist = New System.Windows.Forms.Label()
        Me.lblSaldoConcil = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblFecha = New System.Windows.Forms.Label()
        Me.lblCantAConc = New System.Windows.Forms.Label()
        Me.lklTodos = New System.Windows.Forms.LinkLabel()
        Me.erpAdvertencia = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.btnIngresarCheque = New System.Windows.Forms.Button()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.lklConciliadas = New System.Windows.Forms.LinkLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GridFinder1 = New modTesoreria.GridFinder()
        Me.gbxBuscar.SuspendLayout()
        CType(Me.dgvMovimientos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsConciliacion.SuspendLayout()
        Me.tsControl.SuspendLayout()
        CType(Me.erpAdvertencia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbxBuscar
        '
        Me.gbxBuscar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxBuscar.Controls.Add(Me.dtpHasta)
        Me.gbxBuscar.Controls.Add(Me.dtpDesde)
        Me.gbxBuscar.Controls.Add(Me.cbxBancoCuenta)
        Me.gbxBuscar.Controls.Add(Me.cbxBanco)
        Me.gbxBuscar.Controls.Add(Me.btnBuscar)
        Me.gbxBuscar.Controls.Add(Me.Label2)
        Me.gbxBuscar.Controls.Add(Me.Label5)
        Me.gbxBuscar.Controls.Add(Me.Label4)
        Me.gbxBuscar.Controls.Add(Me.Label1)
        Me.gbxBuscar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxBuscar.Location = New System.Drawing.Point(13, 13)
        Me.gbxBuscar.Name = "gbxBuscar"
        Me.gbxBuscar.Size = New System.Drawing.Size(643, 81)
        Me.gbxBuscar.TabIndex = 0
        Me.gbxBuscar.TabStop = False
        Me.gbxBuscar.Text = "Buscar"
        '
        'dtpHasta
        '
        Me.dtpHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpHasta.Location = New System.Drawing.Point(308, 18)
        Me.dtpHasta.Name = "dtpHasta"
        Me.dtpHasta.Size = New System.Drawing.Size(121, 21)
        Me.dtpHasta.TabIndex = 1
        '
        'dtpDesde
        '
        Me.dtpDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDesde.Location = New System.Drawing.Point(65, 18)
        Me.dtpDesde.Name = "dtpDesde"
        Me.dtpDesde.Size = New System.Drawing.Size(121, 21)
        Me.dtpDesde.TabIndex = 0
        '
        'cbxBancoCuenta
        '
        Me.cbxBancoCuenta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxBancoCuenta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxBancoCuenta.DropDownWidth = 250
        Me.cbxBancoCuenta.FormattingEnabled = True
        Me.cbxBancoCuenta.Location = New System.Drawing.Point(308, 47)
        Me.cbxBancoCuenta.Name = "cbxBancoCuenta"
        Me.cbxBancoCuenta.Size = New System.Drawing.Size(234, 21)
        Me.cbxBancoCuenta.TabIndex = 3
        '
        'cbxBanco
        '
        Me.cbxBanco.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxBanco.DropDownWidth = 250
        Me.cbxBanco.FormattingEnabled = True
        Me.cbxBanco.Location = New System.Drawing.Point(65, 47)
        Me.cbxBanco.Name = "cbxBanco"
        Me.cbxBanco.Size = New System.Drawing.Size(121, 21)
        Me.cbxBanco.TabIndex = 2
        '
        'btnBuscar
        '
        Me.btnBuscar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBuscar.BackColor = System.Drawing.SystemColors.Control
        Me.btnBuscar.ForeColor = System.Drawing.Color.Black
        Me.btnBuscar.Image = CType(resources.GetObject("btnBuscar.Image"), System.Drawing.Image)
        Me.btnBuscar.Location = New System.Drawing.Point(554, 19)
        Me.btnBuscar.Name = "btnBuscar"
        Me.btnBuscar.Size = New System.Drawing.Size(75, 49)
        Me.btnBuscar.TabIndex = 4
        Me.btnBuscar.Text = "Buscar"
        Me.btnBuscar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnBuscar.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(195, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Cuenta Bancaria:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(258, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Hasta:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(11, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Desde:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(12, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Banco:"
        '
        'dgvMovimientos
        '
        Me.dgvMovimientos.AllowUserToAddRows = False
        Me.dgvMovimientos.AllowUserToDeleteRows = False
        Me.dgvMovimientos.AllowUserToResizeRows = False
        Me.dgvMovimientos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.dgvMovimientos.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgvMovimientos.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvMovimientos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvMovimientos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMovimientos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colImagen, Me.colConciliado, Me.colFecha, Me.colConcepto, Me.CreditoDataGridView, Me.DebitoDataGridView, Me.colAjuste, Me.colImporte, Me.colSaldoConcil, Me.colSaldo, Me.colOrigen, Me.colUsuario, Me.colObservacion})
        Me.dgvMovimientos.ContextMenuStrip = Me.cmsConciliacion
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvMovimientos.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvMovimientos.Location = New System.Drawing.Point(13, 212)
        Me.dgvMovimientos.MultiSelect = False
        Me.dgvMovimientos.Name = "dgvMovimientos"
        Me.dgvMovimientos.ReadOnly = True
        Me.dgvMovimientos.RowHeadersVisible = False
        Me.dgvMovimientos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvMovimientos.Size = New System.Drawing.Size(643, 237)
        Me.dgvMovimientos.TabIndex = 6
        '
        'colImagen
        '
        Me.colImagen.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colImagen.HeaderText = ""
        Me.colImagen.Name = "colImagen"
        Me.colImagen.ReadOnly = True
        Me.colImagen.Width = 20
        '
        'colConciliado
        '
        Me.colConciliado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colConciliado.HeaderText = ""
        Me.colConciliado.Image = CType(resources.GetObject("colConciliado.Image"), System.Drawing.Image)
        Me.colConciliado.Name = "colConciliado"
        Me.colConciliado.ReadOnly = True
        Me.colConciliado.Width = 20
        '
        'colFecha
        '
        Me.colFecha.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colFecha.DataPropertyName = "vencimiento"
        Me.colFecha.HeaderText = "Fecha"
        Me.colFecha.Name = "colFecha"
        Me.colFecha.ReadOnly = True
        Me.colFecha.Width = 65
        '
        'colConcepto
        '
        Me.colConcepto.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colConcepto.DataPropertyName = "v_concepto"
        Me.colConcepto.HeaderText = "Concepto"
        Me.colConcepto.Name = "colConcepto"
        Me.colConcepto.ReadOnly = True
        Me.colConcepto.Width = 250
        '
        'CreditoDataGridView
        '
        Me.CreditoDataGridView.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.CreditoDataGridView.DataPropertyName = "debe"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "N2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.CreditoDataGridView.DefaultCellStyle = DataGridViewCellStyle3
        Me.CreditoDataGridView.HeaderText = "Credito"
        Me.CreditoDataGridView.Name = "CreditoDataGridView"
        Me.CreditoDataGridView.ReadOnly = True
        Me.CreditoDataGridView.Width = 74
        '
        'DebitoDataGridView
        '
        Me.DebitoDataGridView.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DebitoDataGridView.DataPropertyName = "haber"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.DebitoDataGridView.DefaultCellStyle = DataGridViewCellStyle4
        Me.DebitoDataGridView.HeaderText = "Debito"
        Me.DebitoDataGridView.Name = "DebitoDataGridView"
        Me.DebitoDataGridView.ReadOnly = True
        Me.DebitoDataGridView.Width = 69
        '
        'colAjuste
        '
        Me.colAjuste.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colAjuste.DataPropertyName = "v_ajuste"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N2"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.colAjuste.DefaultCellStyle = DataGridViewCellStyle5
        Me.colAjuste.HeaderText = "Ajuste"
        Me.colAjuste.Name = "colAjuste"
        Me.colAjuste.ReadOnly = True
        Me.colAjuste.Width = 68
        '
        'colImporte
        '
        Me.colImporte.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colImporte.DataPropertyName = "v_ImporteAjustado"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N2"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.colImporte.DefaultCellStyle = DataGridViewCellStyle6
        Me.colImporte.HeaderText = "Importe"
        Me.colImporte.Name = "colImporte"
        Me.colImporte.ReadOnly = True
        Me.colImporte.Width = 78
        '
        'colSaldoConcil
        '
        Me.colSaldoConcil.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colSaldoConcil.DataPropertyName = "v_SaldoConciliado"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "N2"
        DataGridViewCellStyle7.NullValue = Nothing
        Me.colSaldoConcil.DefaultCellStyle = DataGridViewCellStyle7
        Me.colSaldoConcil.HeaderText = "Saldo Concil"
        Me.colSaldoConcil.Name = "colSaldoConcil"
        Me.colSaldoConcil.ReadOnly = True
        Me.colSaldoConcil.Width = 103
        '
        'colSaldo
        '
        Me.colSaldo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colSaldo.DataPropertyName = "saldo"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "N2"
        DataGridViewCellStyle8.NullValue = Nothing
        Me.colSaldo.DefaultCellStyle = DataGridViewCellStyle8
        Me.colSaldo.HeaderText = "Saldo Sist"
        Me.colSaldo.Name = "colSaldo"
        Me.colSaldo.ReadOnly = True
        Me.colSaldo.Width = 89
        '
        'colOrigen
        '
        Me.colOrigen.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colOrigen.DataPropertyName = "v_contraparte"
        Me.colOrigen.HeaderText = "Origen/Destino"
        Me.colOrigen.Name = "colOrigen"
        Me.colOrigen.ReadOnly = True
        Me.colOrigen.Width = 150
        '
        'colUsuario
        '
        Me.colUsuario.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colUsuario.DataPropertyName = "v_Usuario"
        Me.colUsuario.HeaderText = "Registró"
        Me.colUsuario.Name = "colUsuario"
        Me.colUsuario.ReadOnly = True
        Me.colUsuario.Width = 79
        '
        'colObservacion
        '
        Me.colObservacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colObservacion.DataPropertyName = "v_ObservacionBancoConciliacion"
        Me.colObservacion.HeaderText = "Observaciones"
        Me.colObservacion.Name = "colObservacion"
        Me.colObservacion.ReadOnly = True
        Me.colObservacion.Width = 350
        '
        'cmsConciliacion
        '
        Me.cmsConciliacion.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnObservacion, Me.btnAjustar, Me.btnModificarFecha, Me.btnDesconciliar, Me.btnSeparadorGastos, Me.btnModificarGasto, Me.btnEliminarGasto, Me.btnSeparadorCheque, Me.btnRechazarCheque, Me.ToolStripSeparator2, Me.btnImprimir})
        Me.cmsConciliacion.Name = "cmsConciliacion"
        Me.cmsConciliacion.Size = New System.Drawing.Size(198, 198)
        '
        'btnObservacion
        '
        Me.btnObservacion.Image = CType(resources.GetObject("btnObservacion.Image"), System.Drawing.Image)
        Me.btnObservacion.Name = "btnObservacion"
        Me.btnObservacion.Size = New System.Drawing.Size(197, 22)
        Me.btnObservacion.Text = "Agregar Observaciones"
        '
        'btnAjustar
        '
        Me.btnAjustar.Image = My.Resources.Resources.modif
        Me.btnAjustar.Name = "btnAjustar"
        Me.btnAjustar.Size = New System.Drawing.Size(197, 22)
        Me.btnAjustar.Text = "Realizar Ajuste"
        '
        'btnModificarFecha
        '
        Me.btnModificarFecha.Image = My.Resources.Resources.modif
        Me.btnModificarFecha.Name = "btnModificarFecha"
        Me.btnModificarFecha.Size = New System.Drawing.Size(197, 22)
        Me.btnModificarFecha.Text = "Modificar Fecha"
        '
        'btnDesconciliar
        '
        Me.btnDesconciliar.Image = CType(resources.GetObject("btnDesconciliar.Image"), System.Drawing.Image)
        Me.btnDesconciliar.Name = "btnDesconciliar"
        Me.btnDesconciliar.Size = New System.Drawing.Size(197, 22)
        Me.btnDesconciliar.Text = "Desconciliar"
        '
        'btnSeparadorGastos
        '
        Me.btnSeparadorGastos.Name = "btnSeparadorGastos"
        Me.btnSeparadorGastos.Size = New System.Drawing.Size(194, 6)
        '
        'btnModificarGasto
        '
        Me.btnModificarGasto.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnModificarGastoConcepto, Me.btnModificarGastoCtroCosto, Me.btnModificarGastoImporte, Me.btnModificarGastoCotizacion, Me.btnModificarGastoPesos})
        Me.btnModificarGasto.Image = CType(resources.GetObject("btnModificarGasto.Image"), System.Drawing.Image)
        Me.btnModificarGasto.Name = "btnModificarGasto"
        Me.btnModificarGasto.Size = New System.Drawing.Size(197, 22)
        Me.btnModificarGasto.Text = "Modificar Gasto"
        '
        'btnModificarGastoConcepto
        '
        Me.btnModificarGastoConcepto.Name = "btnModificarGastoConcepto"
        Me.btnModificarGastoConcepto.Size = New System.Drawing.Size(165, 22)
        Me.btnModificarGastoConcepto.Text = "Concepto"
        '
        'btnModificarGastoCtroCosto
        '
        Me.btnModificarGastoCtroCosto.Name = "btnModificarGastoCtroCosto"
        Me.btnModificarGastoCtroCosto.Size = New System.Drawing.Size(165, 22)
        Me.btnModificarGastoCtroCosto.Text = "Centro de Costos"
        '
        'btnModificarGastoImporte
        '
        Me.btnModificarGastoImporte.Name = "btnModificarGastoImporte"
        Me.btnModificarGastoImporte.Size = New System.Drawing.Size(165, 22)
        Me.btnModificarGastoImporte.Text = "Importe"
        '
        'btnModificarGastoCotizacion
        '
        Me.btnModificarGastoCotizacion.Name = "btnModificarGastoCotizacion"
        Me.btnModificarGastoCotizacion.Size = New System.Drawing.Size(165, 22)
        Me.btnModificarGastoCotizacion.Text = "Cotización"
        '
        'btnModificarGastoPesos
        '
        Me.btnModificarGastoPesos.Name = "btnModificarGastoPesos"
        Me.btnModificarGastoPesos.Size = New System.Drawing.Size(165, 22)
        Me.btnModificarGastoPesos.Text = "Importe Pesos"
        '
        'btnEliminarGasto
        '
        Me.btnEliminarGasto.Image = My.Resources.Resources.borrar
        Me.btnEliminarGasto.Name = "btnEliminarGasto"
        Me.btnEliminarGasto.Size = New System.Drawing.Size(197, 22)
        Me.btnEliminarGasto.Text = "Eliminar Gasto"
        '
        'btnSeparadorCheque
        '
        Me.btnSeparadorCheque.Name = "btnSeparadorCheque"
        Me.btnSeparadorCheque.Size = New System.Drawing.Size(194, 6)
        '
        'btnRechazarCheque
        '
        Me.btnRechazarCheque.Name = "btnRechazarCheque"
        Me.btnRechazarCheque.Size = New System.Drawing.Size(197, 22)
        Me.btnRechazarCheque.Text = "Rechazar Cheque"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(194, 6)
        '
        'btnImprimir
        '
        Me.btnImprimir.Image = CType(resources.GetObject("btnImprimir.Image"), System.Drawing.Image)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(197, 22)
        Me.btnImprimir.Text = "Imprimir Comprobante"
        '
        'btnCerrar
        '
        Me.btnCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCerrar.BackColor = System.Drawing.SystemColors.Control
        Me.btnCerrar.ForeColor = System.Drawing.Color.Black
        Me.btnCerrar.Location = New System.Drawing.Point(561, 455)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(95, 23)
        Me.btnCerrar.TabIndex = 7
        Me.btnCerrar.Text = "Cerrar"
        Me.btnCerrar.UseVisualStyleBackColor = False
        '
        'lblCuentaBancaria
        '
        Me.lblCuentaBancaria.AutoSize = True
        Me.lblCuentaBancaria.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCuentaBancaria.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCuentaBancaria.Location = New System.Drawing.Point(10, 135)
        Me.lblCuentaBancaria.Name = "lblCuentaBancaria"
        Me.lblCuentaBancaria.Size = New System.Drawing.Size(522, 16)
        Me.lblCuentaBancaria.TabIndex = 0
        Me.lblCuentaBancaria.Text = "Cuenta Bancaria .............................................................................."
        '
        'tsControl
        '
        Me.tsControl.Dock = System.Windows.Forms.DockStyle.None
        Me.tsControl.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsControl.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnIniciar, Me.btnGuardar, Me.btnCancelar})
        Me.tsControl.Location = New System.Drawing.Point(13, 102)
        Me.tsControl.Name = "tsControl"
        Me.tsControl.Size = New System.Drawing.Size(273, 25)
        Me.tsControl.TabIndex = 3
        Me.tsControl.Text = "ToolStrip1"
        '
        'btnIniciar
        '
        Me.btnIniciar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnIniciar.Image = CType(resources.GetObject("btnIniciar.Image"), System.Drawing.Image)
        Me.btnIniciar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnIniciar.Name = "btnIniciar"
        Me.btnIniciar.Size = New System.Drawing.Size(128, 22)
        Me.btnIniciar.Text = "Iniciar Conciliación"
        '
        'btnGuardar
        '
        Me.btnGuardar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnGuardar.Image = CType(resources.GetObject("btnGuardar.Image"), System.Drawing.Image)
        Me.btnGuardar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(69, 22)
        Me.btnGuardar.Text = "Guardar"
        '
        'btnCancelar
        '
        Me.btnCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancelar.Image = CType(resources.GetObject("btnCancelar.Image"), System.Drawing.Image)
        Me.btnCancelar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(73, 22)
        Me.btnCancelar.Text = "Cancelar"
        '
        'lklPendientes
        '
        Me.lklPendientes.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lklPendientes.BackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.lklPendientes.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lklPendientes.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lklPendientes.LinkColor = System.Drawing.Color.Black
        Me.lklPendientes.LinkVisited = True
        Me.lklPendientes.Location = New System.Drawing.Point(13, 163)
        Me.lklPendientes.Name = "lklPendientes"
        Me.lklPendientes.Size = New System.Drawing.Size(96, 21)
        Me.lklPendientes.TabIndex = 3
        Me.lklPendientes.TabStop = True
        Me.lklPendientes.Text = "Pendientes"
        Me.lklPendientes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lklPendientes.VisitedLinkColor = System.Drawing.Color.White
        '
        'lblCantidad
        '
        Me.lblCantidad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCantidad.AutoSize = True
        Me.lblCantidad.ForeColor = System.Drawing.Color.White
        Me.lblCantidad.Location = New System.Drawing.Point(12, 460)
        Me.lblCantidad.Name = "lblCantidad"
        Me.lblCantidad.Size = New System.Drawing.Size(118, 13)
        Me.lblCantidad.TabIndex = 0
        Me.lblCantidad.Text = "Cant. Operaciones:"
        '
        'btnExcel
        '
        Me.btnExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExcel.BackColor = System.Drawing.SystemColors.Control
        Me.btnExcel.ForeColor = System.Drawing.Color.Black
        Me.btnExcel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExcel.Location = New System.Drawing.Point(575, 100)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(81, 27)
        Me.btnExcel.TabIndex = 2
        Me.btnExcel.Text = "Excel"
        Me.btnExcel.UseVisualStyleBackColor = False
        '
        'lblAConciliar
        '
        Me.lblAConciliar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAConciliar.AutoEllipsis = True
        Me.lblAConciliar.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAConciliar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblAConciliar.Location = New System.Drawing.Point(200, 459)
        Me.lblAConciliar.Name = "lblAConciliar"
        Me.lblAConciliar.Size = New System.Drawing.Size(355, 14)
        Me.lblAConciliar.TabIndex = 0
        Me.lblAConciliar.Text = "Total a Conciliar:"
        Me.lblAConciliar.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSaldoSist
        '
        Me.lblSaldoSist.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaldoSist.ForeColor = System.Drawing.Color.White
        Me.lblSaldoSist.Location = New System.Drawing.Point(236, 27)
        Me.lblSaldoSist.Name = "lblSaldoSist"
        Me.lblSaldoSist.Size = New System.Drawing.Size(112, 14)
        Me.lblSaldoSist.TabIndex = 11
        Me.lblSaldoSist.Text = "$10000.00"
        Me.lblSaldoSist.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSaldoConcil
        '
        Me.lblSaldoConcil.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaldoConcil.ForeColor = System.Drawing.Color.White
        Me.lblSaldoConcil.Location = New System.Drawing.Point(236, 6)
        Me.lblSaldoConcil.Name = "lblSaldoConcil"
        Me.lblSaldoConcil.Size = New System.Drawing.Size(112, 14)
        Me.lblSaldoConcil.TabIndex = 12
        Me.lblSaldoConcil.Text = "$10000.00"
        Me.lblSaldoConcil.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(168, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Conciliado:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(181, 27)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(58, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Sistema:"
        '
        'lblFecha
        '
        Me.lblFecha.AutoSize = True
        Me.lblFecha.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblFecha.Location = New System.Drawing.Point(11, 6)
        Me.lblFecha.Margin = New System.Windows.Forms.Padding(0)
        Me.lblFecha.Name = "lblFecha"
        Me.lblFecha.Size = New System.Drawing.Size(128, 13)
        Me.lblFecha.TabIndex = 9
        Me.lblFecha.Text = "Saldo al 01/01/2001:"
        '
        'lblCantAConc
        '
        Me.lblCantAConc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCantAConc.AutoSize = True
        Me.lblCantAConc.ForeColor = System.Drawing.Color.White
        Me.lblCantAConc.Location = New System.Drawing.Point(174, 460)
        Me.lblCantAConc.Name = "lblCantAConc"
        Me.lblCantAConc.Size = New System.Drawing.Size(74, 13)
        Me.lblCantAConc.TabIndex = 0
        Me.lblCantAConc.Text = "A Conciliar:"
        '
        'lklTodos
        '
        Me.lklTodos.AutoSize = True
        Me.lklTodos.LinkColor = System.Drawing.Color.LightSteelBlue
        Me.lklTodos.Location = New System.Drawing.Point(13, 193)
        Me.lklTodos.Name = "lklTodos"
        Me.lklTodos.Size = New System.Drawing.Size(83, 13)
        Me.lklTodos.TabIndex = 5
        Me.lklTodos.TabStop = True
        Me.lklTodos.Text = "Marcar Todos"
        '
        'erpAdvertencia
        '
        Me.erpAdvertencia.ContainerControl = Me
        Me.erpAdvertencia.Icon = CType(resources.GetObject("erpAdvertencia.Icon"), System.Drawing.Icon)
        '
        'btnIngresarCheque
        '
        Me.btnIngresarCheque.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnIngresarCheque.BackColor = System.Drawing.SystemColors.Control
        Me.btnIngresarCheque.ForeColor = System.Drawing.Color.Black
        Me.btnIngresarCheque.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnIngresarCheque.Location = New System.Drawing.Point(454, 100)
        Me.btnIngresarCheque.Name = "btnIngresarCheque"
        Me.btnIngresarCheque.Size = New System.Drawing.Size(115, 27)
        Me.btnIngresarCheque.TabIndex = 1
        Me.btnIngresarCheque.Text = "Ingresar Cheque"
        Me.ToolTip1.SetToolTip(Me.btnIngresarCheque, "Ingresar cheque de tercero rechazado por el banco")
        Me.btnIngresarCheque.UseVisualStyleBackColor = False
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewImageColumn1.HeaderText = ""
        Me.DataGridViewImageColumn1.Image = CType(resources.GetObject("DataGridViewImageColumn1.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.ReadOnly = True
        Me.DataGridViewImageColumn1.Width = 20
        '
        'lklConciliadas
        '
        Me.lklConciliadas.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lklConciliadas.BackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.lklConciliadas.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lklConciliadas.ForeColor = System.Drawing.Color.White
        Me.lklConciliadas.Image = CType(resources.GetObject("lklConciliadas.Image"), System.Drawing.Image)
        Me.lklConciliadas.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lklConciliadas.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lklConciliadas.LinkColor = System.Drawing.Color.Black
        Me.lklConciliadas.LinkVisited = True
        Me.lklConciliadas.Location = New System.Drawing.Point(115, 163)
        Me.lklConciliadas.Name = "lklConciliadas"
        Me.lklConciliadas.Size = New System.Drawing.Size(122, 21)
        Me.lklConciliadas.TabIndex = 4
        Me.lklConciliadas.TabStop = True
        Me.lklConciliadas.Text = "Conciliadas"
        Me.lklConciliadas.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lklConciliadas.VisitedLinkColor = System.Drawing.Color.White
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.lblFecha)
        Me.Panel1.Controls.Add(Me.lblSaldoConcil)
        Me.Panel1.Controls.Add(Me.lblSaldoSist)
        Me.Panel1.Location = New System.Drawing.Point(307, 153)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(349, 53)
        Me.Panel1.TabIndex = 14
        '
        'GridFinder1
        '
        Me.GridFinder1.Location = New System.Drawing.Point(120, 102)
        Me.GridFinder1.Name = "GridFinder1"
        Me.GridFinder1.Size = New System.Drawing.Size(225, 64)
        Me.GridFinder1.TabIndex = 13
        '
        'FrmBancoConciliacion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(668, 500)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lklTodos)
        Me.Controls.Add(Me.GridFinder1)
        Me.Controls.Add(Me.btnCerrar)
        Me.Controls.Add(Me.dgvMovimientos)
        Me.Controls.Add(Me.lklPendientes)
        Me.Controls.Add(Me.gbxBuscar)
        Me.Controls.Add(Me.btnIngresarCheque)
        Me.Controls.Add(Me.btnExcel)
        Me.Controls.Add(Me.lklConciliadas)
        Me.Controls.Add(Me.lblCuentaBancaria)
        Me.Controls.Add(Me.tsControl)
        Me.Controls.Add(Me.lblCantidad)
        Me.Controls.Add(Me.lblCantAConc)
        Me.Controls.Add(Me.lblAConciliar)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FrmBancoConciliacion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Conciliación Bancaria"
        Me.gbxBuscar.ResumeLayout(False)
        Me.gbxBuscar.PerformLayout()
        CType(Me.dgvMovimientos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsConciliacion.ResumeLayout(False)
        Me.tsControl.ResumeLayout(False)
        Me.tsControl.PerformLayout()
        CType(Me.erpAdvertencia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbxBuscar As System.Windows.Forms.GroupBox
    Friend WithEvents dgvMovimientos As System.Windows.Forms.DataGridView
    Friend WithEvents btnCerrar As System.Windows.Forms.Button
    Friend WithEvents btnBuscar As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDesde As System.Windows.Forms.DateTimePicker
    Friend WithEvents cbxBancoCuenta As System.Windows.Forms.ComboBox
    Friend WithEvents cbxBanco As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblCuentaBancaria As System.Windows.Forms.Label
    Friend WithEvents cmsConciliacion As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnObservacion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsControl As System.Windows.Forms.ToolStrip
    Friend WithEvents btnIniciar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnGuardar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancelar As System.Windows.Forms.ToolStripButton
    Friend WithEvents lklPendientes As System.Windows.Forms.LinkLabel
    Friend WithEvents lklConciliadas As System.Windows.Forms.LinkLabel
    Friend WithEvents lblCantidad As System.Windows.Forms.Label
    Friend WithEvents btnAjustar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExcel As System.Windows.Forms.Button
    Friend WithEvents btnModificarFecha As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblAConciliar As System.Windows.Forms.Label
    Friend WithEvents lblSaldoSist As System.Windows.Forms.Label
    Friend WithEvents lblSaldoConcil As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblFecha As System.Windows.Forms.Label
    Friend WithEvents lblCantAConc As System.Windows.Forms.Label
    Friend WithEvents btnRechazarCheque As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GridFinder1 As GridFinder
    Friend WithEvents lklTodos As System.Windows.Forms.LinkLabel
    Friend WithEvents btnImprimir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSeparadorCheque As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents erpAdvertencia As System.Windows.Forms.ErrorProvider
    Friend WithEvents btnIngresarCheque As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents btnModificarGasto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSeparadorGastos As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnEliminarGasto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnModificarGastoConcepto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnModificarGastoCtroCosto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnModificarGastoImporte As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnDesconciliar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnModificarGastoCotizacion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnModificarGastoPesos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents colImagen As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents colConciliado As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents colFecha As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colConcepto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CreditoDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DebitoDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAjuste As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colImporte As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSaldoConcil As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSaldo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colOrigen As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUsuario As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colObservacion As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
