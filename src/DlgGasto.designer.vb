<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DlgGasto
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DlgGasto))
        Me.spcGastos = New System.Windows.Forms.SplitContainer()
        Me.dgvGastos = New System.Windows.Forms.DataGridView()
        Me.colGasFecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colGasComprobante = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colGasDescripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colGasTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colGasVencimiento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colGasRecordatorio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblDetalle = New System.Windows.Forms.Label()
        Me.dgvGastoLinea = New System.Windows.Forms.DataGridView()
        Me.gbxBuscar = New System.Windows.Forms.GroupBox()
        Me.txtDescripcion = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnBuscar = New System.Windows.Forms.Button()
        Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
        Me.dtpDesde = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.colGasLinCant = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colGasLinTipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colGasLinDetalle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colGasLinMoneda = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colGasLinImporte = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colGasLinIva = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        CType(Me.spcGastos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcGastos.Panel1.SuspendLayout()
        Me.spcGastos.Panel2.SuspendLayout()
        Me.spcGastos.SuspendLayout()
        CType(Me.dgvGastos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvGastoLinea, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxBuscar.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'spcGastos
        '
        Me.spcGastos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.spcGastos.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.spcGastos.Location = New System.Drawing.Point(12, 84)
        Me.spcGastos.Name = "spcGastos"
        '
        'spcGastos.Panel1
        '
        Me.spcGastos.Panel1.Controls.Add(Me.dgvGastos)
        '
        'spcGastos.Panel2
        '
        Me.spcGastos.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.spcGastos.Panel2.Controls.Add(Me.lblDetalle)
        Me.spcGastos.Panel2.Controls.Add(Me.dgvGastoLinea)
        Me.spcGastos.Size = New System.Drawing.Size(723, 324)
        Me.spcGastos.SplitterDistance = 372
        Me.spcGastos.SplitterWidth = 8
        Me.spcGastos.TabIndex = 61
        '
        'dgvGastos
        '
        Me.dgvGastos.AllowUserToAddRows = False
        Me.dgvGastos.AllowUserToDeleteRows = False
        Me.dgvGastos.AllowUserToResizeRows = False
        Me.dgvGastos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvGastos.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgvGastos.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvGastos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvGastos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvGastos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colGasFecha, Me.colGasComprobante, Me.colGasDescripcion, Me.colGasTotal, Me.colGasVencimiento, Me.colGasRecordatorio})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvGastos.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvGastos.Location = New System.Drawing.Point(3, 3)
        Me.dgvGastos.MultiSelect = False
        Me.dgvGastos.Name = "dgvGastos"
        Me.dgvGastos.ReadOnly = True
        Me.dgvGastos.RowHeadersVisible = False
        Me.dgvGastos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvGastos.Size = New System.Drawing.Size(366, 321)
        Me.dgvGastos.TabIndex = 60
        '
        'colGasFecha
        '
        Me.colGasFecha.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colGasFecha.DataPropertyName = "fecha"
        Me.colGasFecha.HeaderText = "Fecha"
        Me.colGasFecha.Name = "colGasFecha"
        Me.colGasFecha.ReadOnly = True
        Me.colGasFecha.Width = 65
        '
        'colGasComprobante
        '
        Me.colGasComprobante.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colGasComprobante.DataPropertyName = "v_tipoComprobante"
        Me.colGasComprobante.HeaderText = "Comprobante"
        Me.colGasComprobante.Name = "colGasComprobante"
        Me.colGasComprobante.ReadOnly = True
        Me.colGasComprobante.Width = 110
        '
        'colGasDescripcion
        '
        Me.colGasDescripcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colGasDescripcion.DataPropertyName = "descripcion"
        Me.colGasDescripcion.HeaderText = "Detalle"
        Me.colGasDescripcion.Name = "colGasDescripcion"
        Me.colGasDescripcion.ReadOnly = True
        Me.colGasDescripcion.Width = 180
        '
        'colGasTotal
        '
        Me.colGasTotal.DataPropertyName = "v_Total"
        Me.colGasTotal.HeaderText = "Total"
        Me.colGasTotal.Name = "colGasTotal"
        Me.colGasTotal.ReadOnly = True
        '
        'colGasVencimiento
        '
        Me.colGasVencimiento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colGasVencimiento.DataPropertyName = "vencimiento"
        Me.colGasVencimiento.HeaderText = "Vence"
        Me.colGasVencimiento.Name = "colGasVencimiento"
        Me.colGasVencimiento.ReadOnly = True
        Me.colGasVencimiento.Width = 67
        '
        'colGasRecordatorio
        '
        Me.colGasRecordatorio.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colGasRecordatorio.DataPropertyName = "v_recordatorio"
        Me.colGasRecordatorio.HeaderText = "Recordar"
        Me.colGasRecordatorio.Name = "colGasRecordatorio"
        Me.colGasRecordatorio.ReadOnly = True
        Me.colGasRecordatorio.Width = 84
        '
        'lblDetalle
        '
        Me.lblDetalle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDetalle.AutoEllipsis = True
        Me.lblDetalle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDetalle.Location = New System.Drawing.Point(3, 2)
        Me.lblDetalle.Name = "lblDetalle"
        Me.lblDetalle.Size = New System.Drawing.Size(321, 18)
        Me.lblDetalle.TabIndex = 45
        Me.lblDetalle.Text = "Detalle"
        '
        'dgvGastoLinea
        '
        Me.dgvGastoLinea.AllowUserToAddRows = False
        Me.dgvGastoLinea.AllowUserToDeleteRows = False
        Me.dgvGastoLinea.AllowUserToOrderColumns = True
        Me.dgvGastoLinea.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.dgvGastoLinea.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvGastoLinea.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvGastoLinea.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgvGastoLinea.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvGastoLinea.ColumnHeadersHeight = 21
        Me.dgvGastoLinea.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colGasLinCant, Me.colGasLinTipo, Me.colGasLinDetalle, Me.colGasLinMoneda, Me.colGasLinImporte, Me.colGasLinIva})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvGastoLinea.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgvGastoLinea.Location = New System.Drawing.Point(0, 23)
        Me.dgvGastoLinea.Name = "dgvGastoLinea"
        Me.dgvGastoLinea.ReadOnly = True
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvGastoLinea.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvGastoLinea.RowHeadersVisible = False
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.dgvGastoLinea.RowsDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvGastoLinea.RowTemplate.Height = 24
        Me.dgvGastoLinea.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvGastoLinea.Size = New System.Drawing.Size(339, 301)
        Me.dgvGastoLinea.TabIndex = 44
        '
        'gbxBuscar
        '
        Me.gbxBuscar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxBuscar.Controls.Add(Me.txtDescripcion)
        Me.gbxBuscar.Controls.Add(Me.Label3)
        Me.gbxBuscar.Controls.Add(Me.btnBuscar)
        Me.gbxBuscar.Controls.Add(Me.dtpHasta)
        Me.gbxBuscar.Controls.Add(Me.dtpDesde)
        Me.gbxBuscar.Controls.Add(Me.Label2)
        Me.gbxBuscar.Controls.Add(Me.Label1)
        Me.gbxBuscar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gbxBuscar.Location = New System.Drawing.Point(12, 13)
        Me.gbxBuscar.Name = "gbxBuscar"
        Me.gbxBuscar.Size = New System.Drawing.Size(723, 59)
        Me.gbxBuscar.TabIndex = 62
        Me.gbxBuscar.TabStop = False
        Me.gbxBuscar.Text = "Buscar"
        '
        'txtDescripcion
        '
        Me.txtDescripcion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescripcion.Location = New System.Drawing.Point(432, 20)
        Me.txtDescripcion.Name = "txtDescripcion"
        Me.txtDescripcion.Size = New System.Drawing.Size(192, 21)
        Me.txtDescripcion.TabIndex = 19
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(348, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Descripción:"
        '
        'btnBuscar
        '
        Me.btnBuscar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBuscar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBuscar.ForeColor = System.Drawing.Color.Black
        Me.btnBuscar.Image = Global.modTesoreria.My.Resources.Resources.buscar
        Me.btnBuscar.Location = New System.Drawing.Point(630, 16)
        Me.btnBuscar.Name = "btnBuscar"
        Me.btnBuscar.Size = New System.Drawing.Size(87, 31)
        Me.btnBuscar.TabIndex = 16
        Me.btnBuscar.Text = "Buscar"
        Me.btnBuscar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnBuscar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnBuscar.UseVisualStyleBackColor = True
        '
        'dtpHasta
        '
        Me.dtpHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpHasta.Location = New System.Drawing.Point(233, 20)
        Me.dtpHasta.Name = "dtpHasta"
        Me.dtpHasta.Size = New System.Drawing.Size(111, 21)
        Me.dtpHasta.TabIndex = 1
        '
        'dtpDesde
        '
        Me.dtpDesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDesde.Location = New System.Drawing.Point(66, 20)
        Me.dtpDesde.Name = "dtpDesde"
        Me.dtpDesde.Size = New System.Drawing.Size(111, 21)
        Me.dtpDesde.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(183, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Hasta:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(12, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Desde:"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnAceptar, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancelar, 1, 0)
        Me.TableLayoutPanel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(537, 414)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(198, 29)
        Me.TableLayoutPanel1.TabIndex = 63
        '
        'btnAceptar
        '
        Me.btnAceptar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnAceptar.Location = New System.Drawing.Point(4, 3)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(91, 23)
        Me.btnAceptar.TabIndex = 0
        Me.btnAceptar.Text = "Aceptar"
        Me.btnAceptar.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancelar.Location = New System.Drawing.Point(103, 3)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(91, 23)
        Me.btnCancelar.TabIndex = 1
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'colGasLinCant
        '
        Me.colGasLinCant.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colGasLinCant.DataPropertyName = "cantidad"
        Me.colGasLinCant.HeaderText = "Cant"
        Me.colGasLinCant.Name = "colGasLinCant"
        Me.colGasLinCant.ReadOnly = True
        Me.colGasLinCant.Width = 59
        '
        'colGasLinTipo
        '
        Me.colGasLinTipo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colGasLinTipo.DataPropertyName = "v_Tipo"
        Me.colGasLinTipo.HeaderText = "Tipo"
        Me.colGasLinTipo.Name = "colGasLinTipo"
        Me.colGasLinTipo.ReadOnly = True
        Me.colGasLinTipo.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colGasLinTipo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colGasLinTipo.Width = 120
        '
        'colGasLinDetalle
        '
        Me.colGasLinDetalle.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colGasLinDetalle.DataPropertyName = "descripcion"
        Me.colGasLinDetalle.HeaderText = "Detalle"
        Me.colGasLinDetalle.Name = "colGasLinDetalle"
        Me.colGasLinDetalle.ReadOnly = True
        Me.colGasLinDetalle.Width = 180
        '
        'colGasLinMoneda
        '
        Me.colGasLinMoneda.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colGasLinMoneda.DataPropertyName = "v_moneda"
        Me.colGasLinMoneda.HeaderText = "Moneda"
        Me.colGasLinMoneda.Name = "colGasLinMoneda"
        Me.colGasLinMoneda.ReadOnly = True
        Me.colGasLinMoneda.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colGasLinMoneda.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colGasLinImporte
        '
        Me.colGasLinImporte.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colGasLinImporte.DataPropertyName = "importe"
        Me.colGasLinImporte.HeaderText = "Importe"
        Me.colGasLinImporte.Name = "colGasLinImporte"
        Me.colGasLinImporte.ReadOnly = True
        Me.colGasLinImporte.Width = 78
        '
        'colGasLinIva
        '
        Me.colGasLinIva.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.colGasLinIva.DataPropertyName = "v_tieneIva"
        Me.colGasLinIva.HeaderText = "Iva"
        Me.colGasLinIva.Name = "colGasLinIva"
        Me.colGasLinIva.ReadOnly = True
        Me.colGasLinIva.Visible = False
        Me.colGasLinIva.Width = 32
        '
        'DlgGasto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(747, 453)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.gbxBuscar)
        Me.Controls.Add(Me.spcGastos)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "DlgGasto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Seleccionar Gasto"
        Me.spcGastos.Panel1.ResumeLayout(False)
        Me.spcGastos.Panel2.ResumeLayout(False)
        CType(Me.spcGastos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcGastos.ResumeLayout(False)
        CType(Me.dgvGastos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvGastoLinea, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxBuscar.ResumeLayout(False)
        Me.gbxBuscar.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents spcGastos As SplitContainer
    Friend WithEvents dgvGastos As DataGridView
    Friend WithEvents colGasFecha As DataGridViewTextBoxColumn
    Friend WithEvents colGasComprobante As DataGridViewTextBoxColumn
    Friend WithEvents colGasDescripcion As DataGridViewTextBoxColumn
    Friend WithEvents colGasTotal As DataGridViewTextBoxColumn
    Friend WithEvents colGasVencimiento As DataGridViewTextBoxColumn
    Friend WithEvents colGasRecordatorio As DataGridViewTextBoxColumn
    Friend WithEvents lblDetalle As Label
    Friend WithEvents dgvGastoLinea As DataGridView
    Friend WithEvents colGasLinCant As DataGridViewTextBoxColumn
    Friend WithEvents colGasLinTipo As DataGridViewTextBoxColumn
    Friend WithEvents colGasLinDetalle As DataGridViewTextBoxColumn
    Friend WithEvents colGasLinMoneda As DataGridViewTextBoxColumn
    Friend WithEvents colGasLinImporte As DataGridViewTextBoxColumn
    Friend WithEvents colGasLinIva As DataGridViewCheckBoxColumn
    Friend WithEvents gbxBuscar As GroupBox
    Friend WithEvents dtpHasta As DateTimePicker
    Friend WithEvents dtpDesde As DateTimePicker
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btnAceptar As Button
    Friend WithEvents btnCancelar As Button
    Friend WithEvents btnBuscar As Button
    Friend WithEvents txtDescripcion As TextBox
    Friend WithEvents Label3 As Label
End Class
