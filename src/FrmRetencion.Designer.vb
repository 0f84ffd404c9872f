<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmRetencion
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
        Me.spcTodo = New System.Windows.Forms.SplitContainer()
        Me.tsBuscar = New System.Windows.Forms.ToolStrip()
        Me.lblBuscar = New System.Windows.Forms.ToolStripLabel()
        Me.txtNombreBus = New System.Windows.Forms.ToolStripTextBox()
        Me.btnBuscar = New System.Windows.Forms.ToolStripButton()
        Me.dgvRetencion = New System.Windows.Forms.DataGridView()
        Me.colId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPorc_inscripto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPorc_noinscripto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMonto_noretencion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMinimo_inscripto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMinimo_noinscripto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEmpresa_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCuenta_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTributo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tsRetencion = New System.Windows.Forms.ToolStrip()
        Me.btnNuevo = New System.Windows.Forms.ToolStripButton()
        Me.btnModificar = New System.Windows.Forms.ToolStripButton()
        Me.btnEliminar = New System.Windows.Forms.ToolStripButton()
        Me.btnGuardar = New System.Windows.Forms.ToolStripButton()
        Me.btnCancelar = New System.Windows.Forms.ToolStripButton()
        Me.gbxRetencion = New System.Windows.Forms.GroupBox()
        Me.cbxTributo = New System.Windows.Forms.ComboBox()
        Me.cbxEmpresa = New System.Windows.Forms.ComboBox()
        Me.cbxTipo = New System.Windows.Forms.ComboBox()
        Me.lblnombre = New System.Windows.Forms.Label()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.lbltipo = New System.Windows.Forms.Label()
        Me.lblporc_inscripto = New System.Windows.Forms.Label()
        Me.txtPorc_inscripto = New System.Windows.Forms.TextBox()
        Me.lblporc_noinscripto = New System.Windows.Forms.Label()
        Me.txtPorc_noinscripto = New System.Windows.Forms.TextBox()
        Me.lblmonto_noretencion = New System.Windows.Forms.Label()
        Me.txtMonto_noretencion = New System.Windows.Forms.TextBox()
        Me.lblminimo_inscripto = New System.Windows.Forms.Label()
        Me.txtMinimo_inscripto = New System.Windows.Forms.TextBox()
        Me.lblminimo_noinscripto = New System.Windows.Forms.Label()
        Me.txtMinimo_noinscripto = New System.Windows.Forms.TextBox()
        Me.lblempresa_id = New System.Windows.Forms.Label()
        Me.lblCuentaDesc = New System.Windows.Forms.Label()
        Me.lblCuenta = New System.Windows.Forms.Label()
        Me.btnBuscarCuenta = New System.Windows.Forms.Button()
        Me.btnQuitarCuenta = New System.Windows.Forms.Button()
        Me.lbltributo = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtIdImpuesto = New System.Windows.Forms.TextBox()
        CType(Me.spcTodo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcTodo.Panel1.SuspendLayout()
        Me.spcTodo.Panel2.SuspendLayout()
        Me.spcTodo.SuspendLayout()
        Me.tsBuscar.SuspendLayout()
        CType(Me.dgvRetencion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsRetencion.SuspendLayout()
        Me.gbxRetencion.SuspendLayout()
        Me.SuspendLayout()
        '
        'spcTodo
        '
        Me.spcTodo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcTodo.Location = New System.Drawing.Point(0, 0)
        Me.spcTodo.Name = "spcTodo"
        Me.spcTodo.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spcTodo.Panel1
        '
        Me.spcTodo.Panel1.Controls.Add(Me.tsBuscar)
        Me.spcTodo.Panel1.Controls.Add(Me.dgvRetencion)
        '
        'spcTodo.Panel2
        '
        Me.spcTodo.Panel2.Controls.Add(Me.tsRetencion)
        Me.spcTodo.Panel2.Controls.Add(Me.gbxRetencion)
        Me.spcTodo.Size = New System.Drawing.Size(584, 561)
        Me.spcTodo.SplitterDistance = 319
        Me.spcTodo.SplitterWidth = 8
        Me.spcTodo.TabIndex = 0
        '
        'tsBuscar
        '
        Me.tsBuscar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsBuscar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblBuscar, Me.txtNombreBus, Me.btnBuscar})
        Me.tsBuscar.Location = New System.Drawing.Point(0, 0)
        Me.tsBuscar.Name = "tsBuscar"
        Me.tsBuscar.Size = New System.Drawing.Size(584, 25)
        Me.tsBuscar.TabIndex = 1
        '
        'lblBuscar
        '
        Me.lblBuscar.Name = "lblBuscar"
        Me.lblBuscar.Size = New System.Drawing.Size(45, 22)
        Me.lblBuscar.Text = "Buscar:"
        '
        'txtNombreBus
        '
        Me.txtNombreBus.AutoSize = False
        Me.txtNombreBus.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtNombreBus.Name = "txtNombreBus"
        Me.txtNombreBus.Size = New System.Drawing.Size(300, 23)
        ' Mono sizes a tool-strip text box by its text: the minimum keeps the width above.
        Me.txtNombreBus.TextBox.MinimumSize = Me.txtNombreBus.Size
        '
        'btnBuscar
        '
        Me.btnBuscar.Name = "btnBuscar"
        Me.btnBuscar.Size = New System.Drawing.Size(23, 22)
        '
        'dgvRetencion
        '
        Me.dgvRetencion.AllowUserToAddRows = False
        Me.dgvRetencion.AllowUserToDeleteRows = False
        Me.dgvRetencion.AllowUserToResizeRows = False
        Me.dgvRetencion.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvRetencion.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvRetencion.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colId, Me.colNombre, Me.colTipo, Me.colPorc_inscripto, Me.colPorc_noinscripto, Me.colMonto_noretencion, Me.colMinimo_inscripto, Me.colMinimo_noinscripto, Me.colEmpresa_id, Me.colCuenta_id, Me.colTributo})
        Me.dgvRetencion.Location = New System.Drawing.Point(10, 35)
        Me.dgvRetencion.MultiSelect = False
        Me.dgvRetencion.Name = "dgvRetencion"
        Me.dgvRetencion.ReadOnly = True
        Me.dgvRetencion.RowHeadersVisible = False
        Me.dgvRetencion.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvRetencion.Size = New System.Drawing.Size(564, 281)
        Me.dgvRetencion.TabIndex = 5
        '
        'colId
        '
        Me.colId.DataPropertyName = "id"
        Me.colId.HeaderText = "Id"
        Me.colId.Name = "colId"
        Me.colId.ReadOnly = True
        '
        'colNombre
        '
        Me.colNombre.DataPropertyName = "nombre"
        Me.colNombre.HeaderText = "Nombre"
        Me.colNombre.Name = "colNombre"
        Me.colNombre.ReadOnly = True
        '
        'colTipo
        '
        Me.colTipo.DataPropertyName = "tipo"
        Me.colTipo.HeaderText = "Tipo"
        Me.colTipo.Name = "colTipo"
        Me.colTipo.ReadOnly = True
        '
        'colPorc_inscripto
        '
        Me.colPorc_inscripto.DataPropertyName = "porc_inscripto"
        Me.colPorc_inscripto.HeaderText = "Porc_inscripto"
        Me.colPorc_inscripto.Name = "colPorc_inscripto"
        Me.colPorc_inscripto.ReadOnly = True
        '
        'colPorc_noinscripto
        '
        Me.colPorc_noinscripto.DataPropertyName = "porc_noinscripto"
        Me.colPorc_noinscripto.HeaderText = "Porc_noinscripto"
        Me.colPorc_noinscripto.Name = "colPorc_noinscripto"
        Me.colPorc_noinscripto.ReadOnly = True
        '
        'colMonto_noretencion
        '
        Me.colMonto_noretencion.DataPropertyName = "monto_noretencion"
        Me.colMonto_noretencion.HeaderText = "Monto_noretencion"
        Me.colMonto_noretencion.Name = "colMonto_noretencion"
        Me.colMonto_noretencion.ReadOnly = True
        '
        'colMinimo_inscripto
        '
        Me.colMinimo_inscripto.DataPropertyName = "minimo_inscripto"
        Me.colMinimo_inscripto.HeaderText = "Minimo_inscripto"
        Me.colMinimo_inscripto.Name = "colMinimo_inscripto"
        Me.colMinimo_inscripto.ReadOnly = True
        '
        'colMinimo_noinscripto
        '
        Me.colMinimo_noinscripto.DataPropertyName = "minimo_noinscripto"
        Me.colMinimo_noinscripto.HeaderText = "Minimo_noinscripto"
        Me.colMinimo_noinscripto.Name = "colMinimo_noinscripto"
        Me.colMinimo_noinscripto.ReadOnly = True
        '
        'colEmpresa_id
        '
        Me.colEmpresa_id.DataPropertyName = "empresa_id"
        Me.colEmpresa_id.HeaderText = "Empresa_id"
        Me.colEmpresa_id.Name = "colEmpresa_id"
        Me.colEmpresa_id.ReadOnly = True
        '
        'colCuenta_id
        '
        Me.colCuenta_id.DataPropertyName = "cuenta_id"
        Me.colCuenta_id.HeaderText = "Cuenta_id"
        Me.colCuenta_id.Name = "colCuenta_id"
        Me.colCuenta_id.ReadOnly = True
        '
        'colTributo
        '
        Me.colTributo.DataPropertyName = "tributo"
        Me.colTributo.HeaderText = "Tributo"
        Me.colTributo.Name = "colTributo"
        Me.colTributo.ReadOnly = True
        '
        'tsRetencion
        '
        Me.tsRetencion.AutoSize = False
        Me.tsRetencion.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsRetencion.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNuevo, Me.btnModificar, Me.btnEliminar, Me.btnGuardar, Me.btnCancelar})
        Me.tsRetencion.Location = New System.Drawing.Point(0, 0)
        Me.tsRetencion.Name = "tsRetencion"
        Me.tsRetencion.Size = New System.Drawing.Size(584, 25)
        Me.tsRetencion.TabIndex = 6
        '
        'btnNuevo
        '
        Me.btnNuevo.Name = "btnNuevo"
        Me.btnNuevo.Size = New System.Drawing.Size(46, 22)
        Me.btnNuevo.Text = "Nuevo"
        Me.btnNuevo.ToolTipText = "Nuevo"
        '
        'btnModificar
        '
        Me.btnModificar.Name = "btnModificar"
        Me.btnModificar.Size = New System.Drawing.Size(62, 22)
        Me.btnModificar.Text = "Modificar"
        Me.btnModificar.ToolTipText = "Modificar"
        '
        'btnEliminar
        '
        Me.btnEliminar.Name = "btnEliminar"
        Me.btnEliminar.Size = New System.Drawing.Size(54, 22)
        Me.btnEliminar.Text = "Eliminar"
        Me.btnEliminar.ToolTipText = "Eliminar"
        '
        'btnGuardar
        '
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(53, 22)
        Me.btnGuardar.Text = "Guardar"
        Me.btnGuardar.ToolTipText = "Guardar"
        '
        'btnCancelar
        '
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(57, 22)
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.ToolTipText = "Cancelar"
        '
        'gbxRetencion
        '
        Me.gbxRetencion.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxRetencion.Controls.Add(Me.Label1)
        Me.gbxRetencion.Controls.Add(Me.txtIdImpuesto)
        Me.gbxRetencion.Controls.Add(Me.cbxTributo)
        Me.gbxRetencion.Controls.Add(Me.cbxEmpresa)
        Me.gbxRetencion.Controls.Add(Me.cbxTipo)
        Me.gbxRetencion.Controls.Add(Me.lblnombre)
        Me.gbxRetencion.Controls.Add(Me.txtNombre)
        Me.gbxRetencion.Controls.Add(Me.lbltipo)
        Me.gbxRetencion.Controls.Add(Me.lblporc_inscripto)
        Me.gbxRetencion.Controls.Add(Me.txtPorc_inscripto)
        Me.gbxRetencion.Controls.Add(Me.lblporc_noinscripto)
        Me.gbxRetencion.Controls.Add(Me.txtPorc_noinscripto)
        Me.gbxRetencion.Controls.Add(Me.lblmonto_noretencion)
        Me.gbxRetencion.Controls.Add(Me.txtMonto_noretencion)
        Me.gbxRetencion.Controls.Add(Me.lblminimo_inscripto)
        Me.gbxRetencion.Controls.Add(Me.txtMinimo_inscripto)
        Me.gbxRetencion.Controls.Add(Me.lblminimo_noinscripto)
        Me.gbxRetencion.Controls.Add(Me.txtMinimo_noinscripto)
        Me.gbxRetencion.Controls.Add(Me.lblempresa_id)
        Me.gbxRetencion.Controls.Add(Me.lblCuentaDesc)
        Me.gbxRetencion.Controls.Add(Me.lblCuenta)
        Me.gbxRetencion.Controls.Add(Me.btnBuscarCuenta)
        Me.gbxRetencion.Controls.Add(Me.btnQuitarCuenta)
        Me.gbxRetencion.Controls.Add(Me.lbltributo)
        Me.gbxRetencion.Location = New System.Drawing.Point(10, 28)
        Me.gbxRetencion.Name = "gbxRetencion"
        Me.gbxRetencion.Size = New System.Drawing.Size(564, 178)
        Me.gbxRetencion.TabIndex = 7
        Me.gbxRetencion.TabStop = False
        Me.gbxRetencion.Text = "Retencion"
        '
        'cbxTributo
        '
        Me.cbxTributo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxTributo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxTributo.FormattingEnabled = True
        Me.cbxTributo.Location = New System.Drawing.Point(366, 42)
        Me.cbxTributo.Name = "cbxTributo"
        Me.cbxTributo.Size = New System.Drawing.Size(185, 21)
        Me.cbxTributo.TabIndex = 2
        '
        'cbxEmpresa
        '
        Me.cbxEmpresa.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxEmpresa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxEmpresa.FormattingEnabled = True
        Me.cbxEmpresa.Location = New System.Drawing.Point(300, 153)
        Me.cbxEmpresa.Name = "cbxEmpresa"
        Me.cbxEmpresa.Size = New System.Drawing.Size(255, 21)
        Me.cbxEmpresa.TabIndex = 10
        '
        'cbxTipo
        '
        Me.cbxTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxTipo.FormattingEnabled = True
        Me.cbxTipo.Location = New System.Drawing.Point(118, 42)
        Me.cbxTipo.Name = "cbxTipo"
        Me.cbxTipo.Size = New System.Drawing.Size(173, 21)
        Me.cbxTipo.TabIndex = 1
        '
        'lblnombre
        '
        Me.lblnombre.AutoSize = True
        Me.lblnombre.Location = New System.Drawing.Point(68, 19)
        Me.lblnombre.Name = "lblnombre"
        Me.lblnombre.Size = New System.Drawing.Size(47, 13)
        Me.lblnombre.TabIndex = 10
        Me.lblnombre.Text = "Nombre:"
        Me.lblnombre.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNombre
        '
        Me.txtNombre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNombre.Location = New System.Drawing.Point(118, 16)
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(440, 20)
        Me.txtNombre.TabIndex = 0
        '
        'lbltipo
        '
        Me.lbltipo.AutoSize = True
        Me.lbltipo.Location = New System.Drawing.Point(84, 45)
        Me.lbltipo.Name = "lbltipo"
        Me.lbltipo.Size = New System.Drawing.Size(31, 13)
        Me.lbltipo.TabIndex = 12
        Me.lbltipo.Text = "Tipo:"
        Me.lbltipo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblporc_inscripto
        '
        Me.lblporc_inscripto.AutoSize = True
        Me.lblporc_inscripto.Location = New System.Drawing.Point(37, 104)
        Me.lblporc_inscripto.Name = "lblporc_inscripto"
        Me.lblporc_inscripto.Size = New System.Drawing.Size(78, 13)
        Me.lblporc_inscripto.TabIndex = 14
        Me.lblporc_inscripto.Text = "Porc. Inscripto:"
        Me.lblporc_inscripto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPorc_inscripto
        '
        Me.txtPorc_inscripto.Location = New System.Drawing.Point(118, 101)
        Me.txtPorc_inscripto.Name = "txtPorc_inscripto"
        Me.txtPorc_inscripto.Size = New System.Drawing.Size(71, 20)
        Me.txtPorc_inscripto.TabIndex = 5
        '
        'lblporc_noinscripto
        '
        Me.lblporc_noinscripto.AutoSize = True
        Me.lblporc_noinscripto.Location = New System.Drawing.Point(20, 130)
        Me.lblporc_noinscripto.Name = "lblporc_noinscripto"
        Me.lblporc_noinscripto.Size = New System.Drawing.Size(95, 13)
        Me.lblporc_noinscripto.TabIndex = 16
        Me.lblporc_noinscripto.Text = "Porc. No Inscripto:"
        Me.lblporc_noinscripto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPorc_noinscripto
        '
        Me.txtPorc_noinscripto.Location = New System.Drawing.Point(118, 127)
        Me.txtPorc_noinscripto.Name = "txtPorc_noinscripto"
        Me.txtPorc_noinscripto.Size = New System.Drawing.Size(71, 20)
        Me.txtPorc_noinscripto.TabIndex = 7
        '
        'lblmonto_noretencion
        '
        Me.lblmonto_noretencion.AutoSize = True
        Me.lblmonto_noretencion.Location = New System.Drawing.Point(6, 156)
        Me.lblmonto_noretencion.Name = "lblmonto_noretencion"
        Me.lblmonto_noretencion.Size = New System.Drawing.Size(109, 13)
        Me.lblmonto_noretencion.TabIndex = 18
        Me.lblmonto_noretencion.Text = "Monto No Retención:"
        Me.lblmonto_noretencion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMonto_noretencion
        '
        Me.txtMonto_noretencion.Location = New System.Drawing.Point(118, 153)
        Me.txtMonto_noretencion.Name = "txtMonto_noretencion"
        Me.txtMonto_noretencion.Size = New System.Drawing.Size(71, 20)
        Me.txtMonto_noretencion.TabIndex = 9
        '
        'lblminimo_inscripto
        '
        Me.lblminimo_inscripto.AutoSize = True
        Me.lblminimo_inscripto.Location = New System.Drawing.Point(209, 104)
        Me.lblminimo_inscripto.Name = "lblminimo_inscripto"
        Me.lblminimo_inscripto.Size = New System.Drawing.Size(88, 13)
        Me.lblminimo_inscripto.TabIndex = 20
        Me.lblminimo_inscripto.Text = "Mínimo Inscripto:"
        Me.lblminimo_inscripto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMinimo_inscripto
        '
        Me.txtMinimo_inscripto.Location = New System.Drawing.Point(300, 101)
        Me.txtMinimo_inscripto.Name = "txtMinimo_inscripto"
        Me.txtMinimo_inscripto.Size = New System.Drawing.Size(71, 20)
        Me.txtMinimo_inscripto.TabIndex = 6
        '
        'lblminimo_noinscripto
        '
        Me.lblminimo_noinscripto.AutoSize = True
        Me.lblminimo_noinscripto.Location = New System.Drawing.Point(192, 130)
        Me.lblminimo_noinscripto.Name = "lblminimo_noinscripto"
        Me.lblminimo_noinscripto.Size = New System.Drawing.Size(105, 13)
        Me.lblminimo_noinscripto.TabIndex = 22
        Me.lblminimo_noinscripto.Text = "Mínimo No Inscripto:"
        Me.lblminimo_noinscripto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMinimo_noinscripto
        '
        Me.txtMinimo_noinscripto.Location = New System.Drawing.Point(300, 127)
        Me.txtMinimo_noinscripto.Name = "txtMinimo_noinscripto"
        Me.txtMinimo_noinscripto.Size = New System.Drawing.Size(71, 20)
        Me.txtMinimo_noinscripto.TabIndex = 8
        '
        'lblempresa_id
        '
        Me.lblempresa_id.AutoSize = True
        Me.lblempresa_id.Location = New System.Drawing.Point(246, 156)
        Me.lblempresa_id.Name = "lblempresa_id"
        Me.lblempresa_id.Size = New System.Drawing.Size(51, 13)
        Me.lblempresa_id.TabIndex = 24
        Me.lblempresa_id.Text = "Empresa:"
        Me.lblempresa_id.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCuentaDesc
        '
        Me.lblCuentaDesc.Location = New System.Drawing.Point(175, 71)
        Me.lblCuentaDesc.Name = "lblCuentaDesc"
        Me.lblCuentaDesc.Size = New System.Drawing.Size(268, 23)
        Me.lblCuentaDesc.TabIndex = 27
        Me.lblCuentaDesc.Text = "(Seleccione una cuenta)"
        Me.lblCuentaDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCuenta
        '
        Me.lblCuenta.AutoSize = True
        Me.lblCuenta.Location = New System.Drawing.Point(60, 76)
        Me.lblCuenta.Name = "lblCuenta"
        Me.lblCuenta.Size = New System.Drawing.Size(55, 13)
        Me.lblCuenta.TabIndex = 27
        Me.lblCuenta.Text = "Cuenta id:"
        Me.lblCuenta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnBuscarCuenta
        '
        Me.btnBuscarCuenta.Location = New System.Drawing.Point(118, 69)
        Me.btnBuscarCuenta.Name = "btnBuscarCuenta"
        Me.btnBuscarCuenta.Size = New System.Drawing.Size(26, 26)
        Me.btnBuscarCuenta.TabIndex = 3
        '
        'btnQuitarCuenta
        '
        Me.btnQuitarCuenta.Location = New System.Drawing.Point(145, 69)
        Me.btnQuitarCuenta.Name = "btnQuitarCuenta"
        Me.btnQuitarCuenta.Size = New System.Drawing.Size(26, 26)
        Me.btnQuitarCuenta.TabIndex = 4
        '
        'lbltributo
        '
        Me.lbltributo.AutoSize = True
        Me.lbltributo.Location = New System.Drawing.Point(320, 45)
        Me.lbltributo.Name = "lbltributo"
        Me.lbltributo.Size = New System.Drawing.Size(43, 13)
        Me.lbltributo.TabIndex = 30
        Me.lbltributo.Text = "Tributo:"
        Me.lbltributo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(449, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 13)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "Id Imp.:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtIdImpuesto
        '
        Me.txtIdImpuesto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtIdImpuesto.Location = New System.Drawing.Point(496, 69)
        Me.txtIdImpuesto.Name = "txtIdImpuesto"
        Me.txtIdImpuesto.Size = New System.Drawing.Size(55, 20)
        Me.txtIdImpuesto.TabIndex = 31
        '
        'FrmRetencion
        '
        Me.ClientSize = New System.Drawing.Size(584, 561)
        Me.Controls.Add(Me.spcTodo)
        Me.Name = "FrmRetencion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Administrar Retencion"
        Me.spcTodo.Panel1.ResumeLayout(False)
        Me.spcTodo.Panel1.PerformLayout()
        Me.spcTodo.Panel2.ResumeLayout(False)
        CType(Me.spcTodo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcTodo.ResumeLayout(False)
        Me.tsBuscar.ResumeLayout(False)
        Me.tsBuscar.PerformLayout()
        CType(Me.dgvRetencion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsRetencion.ResumeLayout(False)
        Me.tsRetencion.PerformLayout()
        Me.gbxRetencion.ResumeLayout(False)
        Me.gbxRetencion.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents spcTodo As System.Windows.Forms.SplitContainer
    Friend WithEvents tsBuscar As System.Windows.Forms.ToolStrip
    Friend WithEvents lblBuscar As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtNombreBus As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents btnBuscar As System.Windows.Forms.ToolStripButton
    Friend WithEvents dgvRetencion As System.Windows.Forms.DataGridView
    Friend WithEvents colId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colNombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTipo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPorc_inscripto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPorc_noinscripto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMonto_noretencion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMinimo_inscripto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMinimo_noinscripto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEmpresa_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCuenta_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTributo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tsRetencion As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNuevo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnModificar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEliminar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnGuardar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCancelar As System.Windows.Forms.ToolStripButton
    Friend WithEvents gbxRetencion As System.Windows.Forms.GroupBox
    Friend WithEvents lblnombre As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents lbltipo As System.Windows.Forms.Label
    Friend WithEvents lblporc_inscripto As System.Windows.Forms.Label
    Friend WithEvents txtPorc_inscripto As System.Windows.Forms.TextBox
    Friend WithEvents lblporc_noinscripto As System.Windows.Forms.Label
    Friend WithEvents txtPorc_noinscripto As System.Windows.Forms.TextBox
    Friend WithEvents lblmonto_noretencion As System.Windows.Forms.Label
    Friend WithEvents txtMonto_noretencion As System.Windows.Forms.TextBox
    Friend WithEvents lblminimo_inscripto As System.Windows.Forms.Label
    Friend WithEvents txtMinimo_inscripto As System.Windows.Forms.TextBox
    Friend WithEvents lblminimo_noinscripto As System.Windows.Forms.Label
    Friend WithEvents txtMinimo_noinscripto As System.Windows.Forms.TextBox
    Friend WithEvents lblempresa_id As System.Windows.Forms.Label
    Friend WithEvents lblCuenta As System.Windows.Forms.Label
    Friend WithEvents btnBuscarCuenta As System.Windows.Forms.Button
    Friend WithEvents btnQuitarCuenta As System.Windows.Forms.Button
    Friend WithEvents lbltributo As System.Windows.Forms.Label
    Friend WithEvents cbxTributo As System.Windows.Forms.ComboBox
    Friend WithEvents cbxEmpresa As System.Windows.Forms.ComboBox
    Friend WithEvents cbxTipo As System.Windows.Forms.ComboBox
    Friend WithEvents lblCuentaDesc As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Label1 As Label
    Friend WithEvents txtIdImpuesto As TextBox
End Class
