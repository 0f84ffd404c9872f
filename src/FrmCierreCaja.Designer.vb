<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCierreCaja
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
        Me.btnCerrarFiscal = New System.Windows.Forms.Button()
        Me.lblNro1 = New System.Windows.Forms.Label()
        Me.lblPaso1 = New System.Windows.Forms.Label()
        Me.pnlGrupo1 = New System.Windows.Forms.Panel()
        Me.pbxHechoFiscal = New System.Windows.Forms.PictureBox()
        Me.btnVerCerrarFiscal = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pbxHechoTarjetas = New System.Windows.Forms.PictureBox()
        Me.btnVerCerrarTarjetas = New System.Windows.Forms.Button()
        Me.btnCerrarTarjetas = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblNro2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblFondo = New System.Windows.Forms.Label()
        Me.pbxHechoFondo = New System.Windows.Forms.PictureBox()
        Me.btnFondoCaja = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblNro3 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblTransfVal = New System.Windows.Forms.Label()
        Me.btnTransfVal = New System.Windows.Forms.Button()
        Me.pbxHechoTransfVal = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblNro4 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btnTransfComprob = New System.Windows.Forms.Button()
        Me.btnVerTransfComprob = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblNro6 = New System.Windows.Forms.Label()
        Me.pbxHechoTransfCompr = New System.Windows.Forms.PictureBox()
        Me.btnConfirmar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.lblUltTransf = New System.Windows.Forms.Label()
        Me.btnTransfParcial = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblPtoTransf = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lblUltArqueo = New System.Windows.Forms.Label()
        Me.btnArqueo = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblPtoArqueo = New System.Windows.Forms.Label()
        Me.gbxOtras = New System.Windows.Forms.GroupBox()
        Me.lblTitOtras = New System.Windows.Forms.Label()
        Me.pbxInfoOtras = New System.Windows.Forms.PictureBox()
        Me.gbxCierre = New System.Windows.Forms.GroupBox()
        Me.pnlReposicionStockHabitaciones = New System.Windows.Forms.Panel()
        Me.btnVerReposicionesPteHabitaciones = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblNro7 = New System.Windows.Forms.Label()
        Me.pbxReposicionesPendientes = New System.Windows.Forms.PictureBox()
        Me.btnDesbloquearTotales = New System.Windows.Forms.Button()
        Me.lklReporte = New System.Windows.Forms.LinkLabel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.btnModificarUsuarioFaltante = New System.Windows.Forms.Button()
        Me.lblDetalleDiferencia = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblNro5 = New System.Windows.Forms.Label()
        Me.lblTitCierre = New System.Windows.Forms.Label()
        Me.pbxInfoCierre = New System.Windows.Forms.PictureBox()
        Me.gbxTurno = New System.Windows.Forms.GroupBox()
        Me.lblInicioCaja = New System.Windows.Forms.Label()
        Me.lblNroCaja = New System.Windows.Forms.Label()
        Me.lblUsuario = New System.Windows.Forms.Label()
        Me.lblTitNroCaja = New System.Windows.Forms.Label()
        Me.lblTitInicio = New System.Windows.Forms.Label()
        Me.ttp = New System.Windows.Forms.ToolTip(Me.components)
        Me.erpError = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.pnlGrupo1.SuspendLayout()
        CType(Me.pbxHechoFiscal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.pbxHechoTarjetas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.pbxHechoFondo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.pbxHechoTransfVal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.pbxHechoTransfCompr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.gbxOtras.SuspendLayout()
        CType(Me.pbxInfoOtras, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxCierre.SuspendLayout()
        Me.pnlReposicionStockHabitaciones.SuspendLayout()
        CType(Me.pbxReposicionesPendientes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        CType(Me.pbxInfoCierre, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxTurno.SuspendLayout()
        CType(Me.erpError, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCerrarFiscal
        '
        Me.btnCerrarFiscal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCerrarFiscal.Location = New System.Drawing.Point(387, 4)
        Me.btnCerrarFiscal.Name = "btnCerrarFiscal"
        Me.btnCerrarFiscal.Size = New System.Drawing.Size(147, 23)
        Me.btnCerrarFiscal.TabIndex = 0
        Me.btnCerrarFiscal.Text = "Cerrar Lote Fiscal"
        Me.btnCerrarFiscal.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ttp.SetToolTip(Me.btnCerrarFiscal, "Cierra automáticamente los lotes fiscales abiertos")
        Me.btnCerrarFiscal.UseVisualStyleBackColor = True
        '
        'lblNro1
        '
        Me.lblNro1.AutoSize = True
        Me.lblNro1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNro1.Location = New System.Drawing.Point(6, 3)
        Me.lblNro1.Name = "lblNro1"
        Me.lblNro1.Size = New System.Drawing.Size(21, 24)
        Me.lblNro1.TabIndex = 1
        Me.lblNro1.Text = "1"
        '
        'lblPaso1
        '
        Me.lblPaso1.AutoSize = True
        Me.lblPaso1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPaso1.Location = New System.Drawing.Point(33, 6)
        Me.lblPaso1.Name = "lblPaso1"
        Me.lblPaso1.Size = New System.Drawing.Size(235, 17)
        Me.lblPaso1.TabIndex = 2
        Me.lblPaso1.Text = "Cierre el Lote de la impresora Fiscal"
        '
        'pnlGrupo1
        '
        Me.pnlGrupo1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlGrupo1.Controls.Add(Me.pbxHechoFiscal)
        Me.pnlGrupo1.Controls.Add(Me.btnVerCerrarFiscal)
        Me.pnlGrupo1.Controls.Add(Me.btnCerrarFiscal)
        Me.pnlGrupo1.Controls.Add(Me.lblPaso1)
        Me.pnlGrupo1.Controls.Add(Me.lblNro1)
        Me.pnlGrupo1.Location = New System.Drawing.Point(7, 45)
        Me.pnlGrupo1.Name = "pnlGrupo1"
        Me.pnlGrupo1.Size = New System.Drawing.Size(647, 30)
        Me.pnlGrupo1.TabIndex = 3
        '
        'pbxHechoFiscal
        '
        Me.pbxHechoFiscal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbxHechoFiscal.Location = New System.Drawing.Point(540, 3)
        Me.pbxHechoFiscal.Name = "pbxHechoFiscal"
        Me.pbxHechoFiscal.Size = New System.Drawing.Size(26, 26)
        Me.pbxHechoFiscal.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbxHechoFiscal.TabIndex = 3
        Me.pbxHechoFiscal.TabStop = False
        '
        'btnVerCerrarFiscal
        '
        Me.btnVerCerrarFiscal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVerCerrarFiscal.Location = New System.Drawing.Point(359, 3)
        Me.btnVerCerrarFiscal.Name = "btnVerCerrarFiscal"
        Me.btnVerCerrarFiscal.Size = New System.Drawing.Size(26, 26)
        Me.btnVerCerrarFiscal.TabIndex = 0
        Me.btnVerCerrarFiscal.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ttp.SetToolTip(Me.btnVerCerrarFiscal, "Abre la pantalla para Cerrar Lote Fiscal")
        Me.btnVerCerrarFiscal.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.pbxHechoTarjetas)
        Me.Panel1.Controls.Add(Me.btnVerCerrarTarjetas)
        Me.Panel1.Controls.Add(Me.btnCerrarTarjetas)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.lblNro2)
        Me.Panel1.Location = New System.Drawing.Point(7, 81)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(647, 30)
        Me.Panel1.TabIndex = 3
        '
        'pbxHechoTarjetas
        '
        Me.pbxHechoTarjetas.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbxHechoTarjetas.Location = New System.Drawing.Point(540, 3)
        Me.pbxHechoTarjetas.Name = "pbxHechoTarjetas"
        Me.pbxHechoTarjetas.Size = New System.Drawing.Size(26, 26)
        Me.pbxHechoTarjetas.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbxHechoTarjetas.TabIndex = 3
        Me.pbxHechoTarjetas.TabStop = False
        '
        'btnVerCerrarTarjetas
        '
        Me.btnVerCerrarTarjetas.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVerCerrarTarjetas.Location = New System.Drawing.Point(359, 3)
        Me.btnVerCerrarTarjetas.Name = "btnVerCerrarTarjetas"
        Me.btnVerCerrarTarjetas.Size = New System.Drawing.Size(26, 26)
        Me.btnVerCerrarTarjetas.TabIndex = 0
        Me.btnVerCerrarTarjetas.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ttp.SetToolTip(Me.btnVerCerrarTarjetas, "Abre la pantalla para Cerrar Lotes de Tarjetas")
        Me.btnVerCerrarTarjetas.UseVisualStyleBackColor = True
        '
        'btnCerrarTarjetas
        '
        Me.btnCerrarTarjetas.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCerrarTarjetas.Location = New System.Drawing.Point(387, 4)
        Me.btnCerrarTarjetas.Name = "btnCerrarTarjetas"
        Me.btnCerrarTarjetas.Size = New System.Drawing.Size(147, 23)
        Me.btnCerrarTarjetas.TabIndex = 0
        Me.btnCerrarTarjetas.Text = "Cerrar Lotes Tarjetas"
        Me.btnCerrarTarjetas.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ttp.SetToolTip(Me.btnCerrarTarjetas, "Cierra automáticamente los lotes de tarjetas abiertos")
        Me.btnCerrarTarjetas.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(33, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(191, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Cierre el Lote de las Tarjetas"
        '
        'lblNro2
        '
        Me.lblNro2.AutoSize = True
        Me.lblNro2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNro2.Location = New System.Drawing.Point(6, 3)
        Me.lblNro2.Name = "lblNro2"
        Me.lblNro2.Size = New System.Drawing.Size(21, 24)
        Me.lblNro2.TabIndex = 1
        Me.lblNro2.Text = "2"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.lblFondo)
        Me.Panel2.Controls.Add(Me.pbxHechoFondo)
        Me.Panel2.Controls.Add(Me.btnFondoCaja)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.lblNro3)
        Me.Panel2.Location = New System.Drawing.Point(7, 117)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(647, 30)
        Me.Panel2.TabIndex = 3
        '
        'lblFondo
        '
        Me.lblFondo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFondo.AutoEllipsis = True
        Me.lblFondo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFondo.Location = New System.Drawing.Point(572, 8)
        Me.lblFondo.Name = "lblFondo"
        Me.lblFondo.Size = New System.Drawing.Size(72, 13)
        Me.lblFondo.TabIndex = 3
        Me.lblFondo.Text = "$15.000"
        '
        'pbxHechoFondo
        '
        Me.pbxHechoFondo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbxHechoFondo.Location = New System.Drawing.Point(540, 2)
        Me.pbxHechoFondo.Name = "pbxHechoFondo"
        Me.pbxHechoFondo.Size = New System.Drawing.Size(26, 26)
        Me.pbxHechoFondo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbxHechoFondo.TabIndex = 3
        Me.pbxHechoFondo.TabStop = False
        '
        'btnFondoCaja
        '
        Me.btnFondoCaja.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFondoCaja.Location = New System.Drawing.Point(387, 3)
        Me.btnFondoCaja.Name = "btnFondoCaja"
        Me.btnFondoCaja.Size = New System.Drawing.Size(147, 23)
        Me.btnFondoCaja.TabIndex = 0
        Me.btnFondoCaja.Text = "Fondo de Caja"
        Me.btnFondoCaja.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFondoCaja.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(33, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(158, 17)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Dejar un Fondo de Caja"
        '
        'lblNro3
        '
        Me.lblNro3.AutoSize = True
        Me.lblNro3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNro3.Location = New System.Drawing.Point(6, 3)
        Me.lblNro3.Name = "lblNro3"
        Me.lblNro3.Size = New System.Drawing.Size(21, 24)
        Me.lblNro3.TabIndex = 1
        Me.lblNro3.Text = "3"
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.Controls.Add(Me.lblTransfVal)
        Me.Panel3.Controls.Add(Me.btnTransfVal)
        Me.Panel3.Controls.Add(Me.pbxHechoTransfVal)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.lblNro4)
        Me.Panel3.Location = New System.Drawing.Point(7, 153)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(647, 30)
        Me.Panel3.TabIndex = 3
        '
        'lblTransfVal
        '
        Me.lblTransfVal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTransfVal.AutoEllipsis = True
        Me.lblTransfVal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransfVal.Location = New System.Drawing.Point(572, 11)
        Me.lblTransfVal.Name = "lblTransfVal"
        Me.lblTransfVal.Size = New System.Drawing.Size(72, 13)
        Me.lblTransfVal.TabIndex = 3
        Me.lblTransfVal.Text = "$45.000"
        '
        'btnTransfVal
        '
        Me.btnTransfVal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTransfVal.Location = New System.Drawing.Point(387, 3)
        Me.btnTransfVal.Name = "btnTransfVal"
        Me.btnTransfVal.Size = New System.Drawing.Size(147, 23)
        Me.btnTransfVal.TabIndex = 0
        Me.btnTransfVal.Text = "Transferir Valores"
        Me.btnTransfVal.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnTransfVal.UseVisualStyleBackColor = True
        '
        'pbxHechoTransfVal
        '
        Me.pbxHechoTransfVal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbxHechoTransfVal.Location = New System.Drawing.Point(540, 2)
        Me.pbxHechoTransfVal.Name = "pbxHechoTransfVal"
        Me.pbxHechoTransfVal.Size = New System.Drawing.Size(26, 26)
        Me.pbxHechoTransfVal.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbxHechoTransfVal.TabIndex = 3
        Me.pbxHechoTransfVal.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(33, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(169, 17)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Transferir monto restante"
        '
        'lblNro4
        '
        Me.lblNro4.AutoSize = True
        Me.lblNro4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNro4.Location = New System.Drawing.Point(6, 3)
        Me.lblNro4.Name = "lblNro4"
        Me.lblNro4.Size = New System.Drawing.Size(21, 24)
        Me.lblNro4.TabIndex = 1
        Me.lblNro4.Text = "4"
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.Controls.Add(Me.btnTransfComprob)
        Me.Panel4.Controls.Add(Me.btnVerTransfComprob)
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Controls.Add(Me.lblNro6)
        Me.Panel4.Controls.Add(Me.pbxHechoTransfCompr)
        Me.Panel4.Location = New System.Drawing.Point(7, 231)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(647, 30)
        Me.Panel4.TabIndex = 3
        '
        'btnTransfComprob
        '
        Me.btnTransfComprob.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTransfComprob.Location = New System.Drawing.Point(387, 3)
        Me.btnTransfComprob.Name = "btnTransfComprob"
        Me.btnTransfComprob.Size = New System.Drawing.Size(149, 23)
        Me.btnTransfComprob.TabIndex = 0
        Me.btnTransfComprob.Text = "Transferir Comprobantes"
        Me.btnTransfComprob.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ttp.SetToolTip(Me.btnTransfComprob, "Transfiere automáticamente los comprobantes disponibles")
        Me.btnTransfComprob.UseVisualStyleBackColor = True
        '
        'btnVerTransfComprob
        '
        Me.btnVerTransfComprob.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVerTransfComprob.Location = New System.Drawing.Point(359, 2)
        Me.btnVerTransfComprob.Name = "btnVerTransfComprob"
        Me.btnVerTransfComprob.Size = New System.Drawing.Size(26, 26)
        Me.btnVerTransfComprob.TabIndex = 0
        Me.btnVerTransfComprob.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ttp.SetToolTip(Me.btnVerTransfComprob, "Abre la pantalla para Transferir Comprobantes")
        Me.btnVerTransfComprob.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(33, 6)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(325, 17)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Transferir comprobantes (cupones, cheques, etc.)"
        '
        'lblNro6
        '
        Me.lblNro6.AutoSize = True
        Me.lblNro6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNro6.Location = New System.Drawing.Point(6, 3)
        Me.lblNro6.Name = "lblNro6"
        Me.lblNro6.Size = New System.Drawing.Size(21, 24)
        Me.lblNro6.TabIndex = 1
        Me.lblNro6.Text = "6"
        '
        'pbxHechoTransfCompr
        '
        Me.pbxHechoTransfCompr.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbxHechoTransfCompr.Location = New System.Drawing.Point(540, 2)
        Me.pbxHechoTransfCompr.Name = "pbxHechoTransfCompr"
        Me.pbxHechoTransfCompr.Size = New System.Drawing.Size(26, 26)
        Me.pbxHechoTransfCompr.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbxHechoTransfCompr.TabIndex = 3
        Me.pbxHechoTransfCompr.TabStop = False
        '
        'btnConfirmar
        '
        Me.btnConfirmar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConfirmar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.erpError.SetIconAlignment(Me.btnConfirmar, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.btnConfirmar.Location = New System.Drawing.Point(485, 310)
        Me.btnConfirmar.Name = "btnConfirmar"
        Me.btnConfirmar.Size = New System.Drawing.Size(166, 23)
        Me.btnConfirmar.TabIndex = 4
        Me.btnConfirmar.Text = "Cerrar Turno"
        Me.btnConfirmar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnConfirmar.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.Location = New System.Drawing.Point(313, 310)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(166, 23)
        Me.btnCancelar.TabIndex = 4
        Me.btnCancelar.Text = "Guardar y Continuar Operando"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel5.Controls.Add(Me.lblUltTransf)
        Me.Panel5.Controls.Add(Me.btnTransfParcial)
        Me.Panel5.Controls.Add(Me.Label9)
        Me.Panel5.Controls.Add(Me.lblPtoTransf)
        Me.Panel5.Location = New System.Drawing.Point(6, 49)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(651, 30)
        Me.Panel5.TabIndex = 3
        '
        'lblUltTransf
        '
        Me.lblUltTransf.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUltTransf.AutoSize = True
        Me.lblUltTransf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUltTransf.Location = New System.Drawing.Point(495, 8)
        Me.lblUltTransf.Name = "lblUltTransf"
        Me.lblUltTransf.Size = New System.Drawing.Size(150, 13)
        Me.lblUltTransf.TabIndex = 3
        Me.lblUltTransf.Text = "Últ. Transf: 12/12/2012 08:30"
        '
        'btnTransfParcial
        '
        Me.btnTransfParcial.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTransfParcial.Location = New System.Drawing.Point(353, 3)
        Me.btnTransfParcial.Name = "btnTransfParcial"
        Me.btnTransfParcial.Size = New System.Drawing.Size(139, 23)
        Me.btnTransfParcial.TabIndex = 0
        Me.btnTransfParcial.Text = "Transferir Valores"
        Me.btnTransfParcial.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ttp.SetToolTip(Me.btnTransfParcial, "Abre la pantalla para configurar y transferir valores o comprobantes")
        Me.btnTransfParcial.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(33, 6)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(255, 17)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Transferir un monto en medio del turno"
        '
        'lblPtoTransf
        '
        Me.lblPtoTransf.AutoSize = True
        Me.lblPtoTransf.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPtoTransf.Location = New System.Drawing.Point(6, 3)
        Me.lblPtoTransf.Name = "lblPtoTransf"
        Me.lblPtoTransf.Size = New System.Drawing.Size(19, 24)
        Me.lblPtoTransf.TabIndex = 1
        Me.lblPtoTransf.Text = "•"
        '
        'Panel6
        '
        Me.Panel6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel6.Controls.Add(Me.lblUltArqueo)
        Me.Panel6.Controls.Add(Me.btnArqueo)
        Me.Panel6.Controls.Add(Me.Label11)
        Me.Panel6.Controls.Add(Me.lblPtoArqueo)
        Me.Panel6.Location = New System.Drawing.Point(6, 86)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(651, 30)
        Me.Panel6.TabIndex = 3
        '
        'lblUltArqueo
        '
        Me.lblUltArqueo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUltArqueo.AutoSize = True
        Me.lblUltArqueo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUltArqueo.Location = New System.Drawing.Point(495, 8)
        Me.lblUltArqueo.Name = "lblUltArqueo"
        Me.lblUltArqueo.Size = New System.Drawing.Size(154, 13)
        Me.lblUltArqueo.TabIndex = 3
        Me.lblUltArqueo.Text = "Últ. Arqueo: 12/12/2012 08:30"
        '
        'btnArqueo
        '
        Me.btnArqueo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnArqueo.Location = New System.Drawing.Point(353, 4)
        Me.btnArqueo.Name = "btnArqueo"
        Me.btnArqueo.Size = New System.Drawing.Size(139, 23)
        Me.btnArqueo.TabIndex = 0
        Me.btnArqueo.Text = "Arqueo de Caja"
        Me.btnArqueo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ttp.SetToolTip(Me.btnArqueo, "Abre la pantalla para realizar un arqueo de caja")
        Me.btnArqueo.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(33, 6)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(182, 17)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Realizar un Arqueo de Caja"
        '
        'lblPtoArqueo
        '
        Me.lblPtoArqueo.AutoSize = True
        Me.lblPtoArqueo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPtoArqueo.Location = New System.Drawing.Point(6, 3)
        Me.lblPtoArqueo.Name = "lblPtoArqueo"
        Me.lblPtoArqueo.Size = New System.Drawing.Size(19, 24)
        Me.lblPtoArqueo.TabIndex = 1
        Me.lblPtoArqueo.Text = "•"
        '
        'gbxOtras
        '
        Me.gbxOtras.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxOtras.Controls.Add(Me.Panel5)
        Me.gbxOtras.Controls.Add(Me.Panel6)
        Me.gbxOtras.Controls.Add(Me.lblTitOtras)
        Me.gbxOtras.Controls.Add(Me.pbxInfoOtras)
        Me.gbxOtras.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbxOtras.Location = New System.Drawing.Point(9, 404)
        Me.gbxOtras.Name = "gbxOtras"
        Me.gbxOtras.Size = New System.Drawing.Size(663, 125)
        Me.gbxOtras.TabIndex = 5
        Me.gbxOtras.TabStop = False
        Me.gbxOtras.Text = "Otras Funciones"
        '
        'lblTitOtras
        '
        Me.lblTitOtras.AutoSize = True
        Me.lblTitOtras.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitOtras.Location = New System.Drawing.Point(36, 22)
        Me.lblTitOtras.Name = "lblTitOtras"
        Me.lblTitOtras.Size = New System.Drawing.Size(507, 15)
        Me.lblTitOtras.TabIndex = 2
        Me.lblTitOtras.Text = "Estas funciones pueden realizarse en cualquier momento y no implican un cierre de " & _
    "la caja."
        '
        'pbxInfoOtras
        '
        Me.pbxInfoOtras.Location = New System.Drawing.Point(6, 17)
        Me.pbxInfoOtras.Name = "pbxInfoOtras"
        Me.pbxInfoOtras.Size = New System.Drawing.Size(26, 26)
        Me.pbxInfoOtras.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbxInfoOtras.TabIndex = 3
        Me.pbxInfoOtras.TabStop = False
        '
        'gbxCierre
        '
        Me.gbxCierre.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxCierre.Controls.Add(Me.pnlReposicionStockHabitaciones)
        Me.gbxCierre.Controls.Add(Me.btnDesbloquearTotales)
        Me.gbxCierre.Controls.Add(Me.lklReporte)
        Me.gbxCierre.Controls.Add(Me.Panel7)
        Me.gbxCierre.Controls.Add(Me.btnCancelar)
        Me.gbxCierre.Controls.Add(Me.btnConfirmar)
        Me.gbxCierre.Controls.Add(Me.lblTitCierre)
        Me.gbxCierre.Controls.Add(Me.pbxInfoCierre)
        Me.gbxCierre.Controls.Add(Me.Panel1)
        Me.gbxCierre.Controls.Add(Me.Panel4)
        Me.gbxCierre.Controls.Add(Me.pnlGrupo1)
        Me.gbxCierre.Controls.Add(Me.Panel2)
        Me.gbxCierre.Controls.Add(Me.Panel3)
        Me.gbxCierre.Location = New System.Drawing.Point(9, 53)
        Me.gbxCierre.Name = "gbxCierre"
        Me.gbxCierre.Size = New System.Drawing.Size(663, 345)
        Me.gbxCierre.TabIndex = 6
        Me.gbxCierre.TabStop = False
        Me.gbxCierre.Text = "Cierre de Caja"
        '
        'pnlReposicionStockHabitaciones
        '
        Me.pnlReposicionStockHabitaciones.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlReposicionStockHabitaciones.Controls.Add(Me.btnVerReposicionesPteHabitaciones)
        Me.pnlReposicionStockHabitaciones.Controls.Add(Me.Label2)
        Me.pnlReposicionStockHabitaciones.Controls.Add(Me.lblNro7)
        Me.pnlReposicionStockHabitaciones.Controls.Add(Me.pbxReposicionesPendientes)
        Me.pnlReposicionStockHabitaciones.Location = New System.Drawing.Point(6, 266)
        Me.pnlReposicionStockHabitaciones.Name = "pnlReposicionStockHabitaciones"
        Me.pnlReposicionStockHabitaciones.Size = New System.Drawing.Size(647, 38)
        Me.pnlReposicionStockHabitaciones.TabIndex = 9
        '
        'btnVerReposicionesPteHabitaciones
        '
        Me.btnVerReposicionesPteHabitaciones.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVerReposicionesPteHabitaciones.Location = New System.Drawing.Point(387, 4)
        Me.btnVerReposicionesPteHabitaciones.Name = "btnVerReposicionesPteHabitaciones"
        Me.btnVerReposicionesPteHabitaciones.Size = New System.Drawing.Size(149, 23)
        Me.btnVerReposicionesPteHabitaciones.TabIndex = 0
        Me.btnVerReposicionesPteHabitaciones.Text = "Ver Reposiciones"
        Me.btnVerReposicionesPteHabitaciones.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ttp.SetToolTip(Me.btnVerReposicionesPteHabitaciones, "Ver las reposiciones de stock en las habitaciones que se encuentran pendientes o " & _
        "no se realizaron.")
        Me.btnVerReposicionesPteHabitaciones.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(33, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(350, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Reposiciones de stock pendientes en las habitaciones"
        '
        'lblNro7
        '
        Me.lblNro7.AutoSize = True
        Me.lblNro7.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNro7.Location = New System.Drawing.Point(6, 5)
        Me.lblNro7.Name = "lblNro7"
        Me.lblNro7.Size = New System.Drawing.Size(21, 24)
        Me.lblNro7.TabIndex = 1
        Me.lblNro7.Text = "7"
        '
        'pbxReposicionesPendientes
        '
        Me.pbxReposicionesPendientes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbxReposicionesPendientes.Location = New System.Drawing.Point(540, 3)
        Me.pbxReposicionesPendientes.Name = "pbxReposicionesPendientes"
        Me.pbxReposicionesPendientes.Size = New System.Drawing.Size(26, 26)
        Me.pbxReposicionesPendientes.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbxReposicionesPendientes.TabIndex = 3
        Me.pbxReposicionesPendientes.TabStop = False
        '
        'btnDesbloquearTotales
        '
        Me.btnDesbloquearTotales.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDesbloquearTotales.Location = New System.Drawing.Point(524, 11)
        Me.btnDesbloquearTotales.Name = "btnDesbloquearTotales"
        Me.btnDesbloquearTotales.Size = New System.Drawing.Size(130, 23)
        Me.btnDesbloquearTotales.TabIndex = 8
        Me.btnDesbloquearTotales.Text = "Valores de sistema"
        Me.btnDesbloquearTotales.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDesbloquearTotales.UseVisualStyleBackColor = True
        '
        'lklReporte
        '
        Me.lklReporte.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lklReporte.AutoSize = True
        Me.lklReporte.Location = New System.Drawing.Point(6, 315)
        Me.lklReporte.Name = "lklReporte"
        Me.lklReporte.Size = New System.Drawing.Size(96, 13)
        Me.lklReporte.TabIndex = 7
        Me.lklReporte.TabStop = True
        Me.lklReporte.Text = "Previsualizar Cierre"
        '
        'Panel7
        '
        Me.Panel7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel7.Controls.Add(Me.btnModificarUsuarioFaltante)
        Me.Panel7.Controls.Add(Me.lblDetalleDiferencia)
        Me.Panel7.Controls.Add(Me.Label4)
        Me.Panel7.Controls.Add(Me.lblNro5)
        Me.Panel7.Location = New System.Drawing.Point(7, 187)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(647, 41)
        Me.Panel7.TabIndex = 6
        '
        'btnModificarUsuarioFaltante
        '
        Me.btnModificarUsuarioFaltante.Location = New System.Drawing.Point(160, 2)
        Me.btnModificarUsuarioFaltante.Name = "btnModificarUsuarioFaltante"
        Me.btnModificarUsuarioFaltante.Size = New System.Drawing.Size(26, 26)
        Me.btnModificarUsuarioFaltante.TabIndex = 3
        Me.btnModificarUsuarioFaltante.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnModificarUsuarioFaltante.UseVisualStyleBackColor = True
        '
        'lblDetalleDiferencia
        '
        Me.lblDetalleDiferencia.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDetalleDiferencia.AutoEllipsis = True
        Me.lblDetalleDiferencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDetalleDiferencia.Location = New System.Drawing.Point(188, 8)
        Me.lblDetalleDiferencia.Name = "lblDetalleDiferencia"
        Me.lblDetalleDiferencia.Size = New System.Drawing.Size(456, 30)
        Me.lblDetalleDiferencia.TabIndex = 2
        Me.lblDetalleDiferencia.Text = "Diferencia de Caja"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(33, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 17)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Diferencia de Caja:"
        '
        'lblNro5
        '
        Me.lblNro5.AutoSize = True
        Me.lblNro5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNro5.Location = New System.Drawing.Point(6, 3)
        Me.lblNro5.Name = "lblNro5"
        Me.lblNro5.Size = New System.Drawing.Size(21, 24)
        Me.lblNro5.TabIndex = 1
        Me.lblNro5.Text = "5"
        '
        'lblTitCierre
        '
        Me.lblTitCierre.AutoSize = True
        Me.lblTitCierre.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitCierre.Location = New System.Drawing.Point(36, 19)
        Me.lblTitCierre.Name = "lblTitCierre"
        Me.lblTitCierre.Size = New System.Drawing.Size(451, 15)
        Me.lblTitCierre.TabIndex = 2
        Me.lblTitCierre.Text = "Todos estos pasos deben estar completados para poder realizar el cierre de caja."
        '
        'pbxInfoCierre
        '
        Me.pbxInfoCierre.Location = New System.Drawing.Point(6, 15)
        Me.pbxInfoCierre.Name = "pbxInfoCierre"
        Me.pbxInfoCierre.Size = New System.Drawing.Size(26, 26)
        Me.pbxInfoCierre.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbxInfoCierre.TabIndex = 3
        Me.pbxInfoCierre.TabStop = False
        '
        'gbxTurno
        '
        Me.gbxTurno.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxTurno.Controls.Add(Me.lblInicioCaja)
        Me.gbxTurno.Controls.Add(Me.lblNroCaja)
        Me.gbxTurno.Controls.Add(Me.lblUsuario)
        Me.gbxTurno.Controls.Add(Me.lblTitNroCaja)
        Me.gbxTurno.Controls.Add(Me.lblTitInicio)
        Me.gbxTurno.Location = New System.Drawing.Point(9, 4)
        Me.gbxTurno.Name = "gbxTurno"
        Me.gbxTurno.Size = New System.Drawing.Size(663, 43)
        Me.gbxTurno.TabIndex = 7
        Me.gbxTurno.TabStop = False
        Me.gbxTurno.Text = "Turno de Cajero"
        '
        'lblInicioCaja
        '
        Me.lblInicioCaja.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInicioCaja.AutoEllipsis = True
        Me.lblInicioCaja.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInicioCaja.Location = New System.Drawing.Point(518, 19)
        Me.lblInicioCaja.Name = "lblInicioCaja"
        Me.lblInicioCaja.Size = New System.Drawing.Size(133, 17)
        Me.lblInicioCaja.TabIndex = 2
        Me.lblInicioCaja.Text = "12/12/2099 08:30"
        '
        'lblNroCaja
        '
        Me.lblNroCaja.AutoEllipsis = True
        Me.lblNroCaja.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNroCaja.Location = New System.Drawing.Point(79, 19)
        Me.lblNroCaja.Name = "lblNroCaja"
        Me.lblNroCaja.Size = New System.Drawing.Size(49, 17)
        Me.lblNroCaja.TabIndex = 2
        Me.lblNroCaja.Text = "002"
        '
        'lblUsuario
        '
        Me.lblUsuario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUsuario.AutoEllipsis = True
        Me.lblUsuario.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsuario.Location = New System.Drawing.Point(134, 19)
        Me.lblUsuario.Name = "lblUsuario"
        Me.lblUsuario.Size = New System.Drawing.Size(333, 17)
        Me.lblUsuario.TabIndex = 2
        Me.lblUsuario.Text = "(Apellido y Nombre)"
        '
        'lblTitNroCaja
        '
        Me.lblTitNroCaja.AutoSize = True
        Me.lblTitNroCaja.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitNroCaja.Location = New System.Drawing.Point(13, 20)
        Me.lblTitNroCaja.Name = "lblTitNroCaja"
        Me.lblTitNroCaja.Size = New System.Drawing.Size(58, 15)
        Me.lblTitNroCaja.TabIndex = 2
        Me.lblTitNroCaja.Text = "Caja Nro:"
        '
        'lblTitInicio
        '
        Me.lblTitInicio.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitInicio.AutoSize = True
        Me.lblTitInicio.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitInicio.Location = New System.Drawing.Point(473, 20)
        Me.lblTitInicio.Name = "lblTitInicio"
        Me.lblTitInicio.Size = New System.Drawing.Size(39, 15)
        Me.lblTitInicio.TabIndex = 2
        Me.lblTitInicio.Text = "Inicio:"
        '
        'erpError
        '
        Me.erpError.ContainerControl = Me
        '
        'FrmCierreCaja
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(684, 541)
        Me.Controls.Add(Me.gbxTurno)
        Me.Controls.Add(Me.gbxCierre)
        Me.Controls.Add(Me.gbxOtras)
        Me.Name = "FrmCierreCaja"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cierre de Caja"
        Me.pnlGrupo1.ResumeLayout(False)
        Me.pnlGrupo1.PerformLayout()
        CType(Me.pbxHechoFiscal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.pbxHechoTarjetas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.pbxHechoFondo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.pbxHechoTransfVal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.pbxHechoTransfCompr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.gbxOtras.ResumeLayout(False)
        Me.gbxOtras.PerformLayout()
        CType(Me.pbxInfoOtras, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxCierre.ResumeLayout(False)
        Me.gbxCierre.PerformLayout()
        Me.pnlReposicionStockHabitaciones.ResumeLayout(False)
        Me.pnlReposicionStockHabitaciones.PerformLayout()
        CType(Me.pbxReposicionesPendientes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.pbxInfoCierre, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxTurno.ResumeLayout(False)
        Me.gbxTurno.PerformLayout()
        CType(Me.erpError, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCerrarFiscal As System.Windows.Forms.Button
    Friend WithEvents lblNro1 As System.Windows.Forms.Label
    Friend WithEvents lblPaso1 As System.Windows.Forms.Label
    Friend WithEvents pnlGrupo1 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnCerrarTarjetas As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblNro2 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnFondoCaja As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblNro3 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnTransfVal As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblNro4 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents btnTransfComprob As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblNro6 As System.Windows.Forms.Label
    Friend WithEvents pbxHechoFiscal As System.Windows.Forms.PictureBox
    Friend WithEvents pbxHechoTarjetas As System.Windows.Forms.PictureBox
    Friend WithEvents pbxHechoFondo As System.Windows.Forms.PictureBox
    Friend WithEvents pbxHechoTransfVal As System.Windows.Forms.PictureBox
    Friend WithEvents pbxHechoTransfCompr As System.Windows.Forms.PictureBox
    Friend WithEvents btnConfirmar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents lblUltTransf As System.Windows.Forms.Label
    Friend WithEvents btnTransfParcial As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblPtoTransf As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents lblUltArqueo As System.Windows.Forms.Label
    Friend WithEvents btnArqueo As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblPtoArqueo As System.Windows.Forms.Label
    Friend WithEvents gbxOtras As System.Windows.Forms.GroupBox
    Friend WithEvents lblTitOtras As System.Windows.Forms.Label
    Friend WithEvents pbxInfoOtras As System.Windows.Forms.PictureBox
    Friend WithEvents gbxCierre As System.Windows.Forms.GroupBox
    Friend WithEvents lblTitCierre As System.Windows.Forms.Label
    Friend WithEvents pbxInfoCierre As System.Windows.Forms.PictureBox
    Friend WithEvents gbxTurno As System.Windows.Forms.GroupBox
    Friend WithEvents lblInicioCaja As System.Windows.Forms.Label
    Friend WithEvents lblUsuario As System.Windows.Forms.Label
    Friend WithEvents lblTitInicio As System.Windows.Forms.Label
    Friend WithEvents lblNroCaja As System.Windows.Forms.Label
    Friend WithEvents lblTitNroCaja As System.Windows.Forms.Label
    Friend WithEvents lblFondo As System.Windows.Forms.Label
    Friend WithEvents lblTransfVal As System.Windows.Forms.Label
    Friend WithEvents ttp As System.Windows.Forms.ToolTip
    Friend WithEvents btnVerCerrarFiscal As System.Windows.Forms.Button
    Friend WithEvents btnVerCerrarTarjetas As System.Windows.Forms.Button
    Friend WithEvents btnVerTransfComprob As System.Windows.Forms.Button
    Friend WithEvents erpError As System.Windows.Forms.ErrorProvider
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblNro5 As System.Windows.Forms.Label
    Friend WithEvents lblDetalleDiferencia As System.Windows.Forms.Label
    Friend WithEvents btnModificarUsuarioFaltante As System.Windows.Forms.Button
    Friend WithEvents lklReporte As System.Windows.Forms.LinkLabel
    Friend WithEvents btnDesbloquearTotales As System.Windows.Forms.Button
    Friend WithEvents pnlReposicionStockHabitaciones As System.Windows.Forms.Panel
    Friend WithEvents btnVerReposicionesPteHabitaciones As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblNro7 As System.Windows.Forms.Label
    Friend WithEvents pbxReposicionesPendientes As System.Windows.Forms.PictureBox
End Class
