<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmOrdenPagoRetencion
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
        Me.lblProveedor = New System.Windows.Forms.Label()
        Me.lblRetencion = New System.Windows.Forms.Label()
        Me.cbxRetencion = New System.Windows.Forms.ComboBox()
        Me.lblPorcentaje = New System.Windows.Forms.Label()
        Me.lblNeto = New System.Windows.Forms.Label()
        Me.txtNeto = New System.Windows.Forms.TextBox()
        Me.lblRetenido = New System.Windows.Forms.Label()
        Me.txtRetenido = New System.Windows.Forms.TextBox()
        Me.lblNro = New System.Windows.Forms.Label()
        Me.txtNroRetencion = New System.Windows.Forms.TextBox()
        Me.lblFecha = New System.Windows.Forms.Label()
        Me.dtpFecha = New System.Windows.Forms.DateTimePicker()
        Me.btnAceptar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblProveedor
        '
        Me.lblProveedor.AutoSize = True
        Me.lblProveedor.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblProveedor.ForeColor = System.Drawing.Color.White
        Me.lblProveedor.Location = New System.Drawing.Point(12, 12)
        Me.lblProveedor.Name = "lblProveedor"
        Me.lblProveedor.Text = "Proveedor:"
        '
        'lblRetencion
        '
        Me.lblRetencion.AutoSize = True
        Me.lblRetencion.ForeColor = System.Drawing.Color.White
        Me.lblRetencion.Location = New System.Drawing.Point(12, 42)
        Me.lblRetencion.Name = "lblRetencion"
        Me.lblRetencion.Text = "Retención:"
        '
        'cbxRetencion
        '
        Me.cbxRetencion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxRetencion.Location = New System.Drawing.Point(120, 39)
        Me.cbxRetencion.Name = "cbxRetencion"
        Me.cbxRetencion.Size = New System.Drawing.Size(230, 21)
        Me.cbxRetencion.TabIndex = 0
        '
        'lblPorcentaje
        '
        Me.lblPorcentaje.AutoSize = True
        Me.lblPorcentaje.ForeColor = System.Drawing.Color.White
        Me.lblPorcentaje.Location = New System.Drawing.Point(120, 64)
        Me.lblPorcentaje.Name = "lblPorcentaje"
        Me.lblPorcentaje.Text = ""
        '
        'lblNeto
        '
        Me.lblNeto.AutoSize = True
        Me.lblNeto.ForeColor = System.Drawing.Color.White
        Me.lblNeto.Location = New System.Drawing.Point(12, 89)
        Me.lblNeto.Name = "lblNeto"
        Me.lblNeto.Text = "Importe neto:"
        '
        'txtNeto
        '
        Me.txtNeto.Location = New System.Drawing.Point(120, 86)
        Me.txtNeto.Name = "txtNeto"
        Me.txtNeto.Size = New System.Drawing.Size(110, 21)
        Me.txtNeto.TabIndex = 1
        '
        'lblRetenido
        '
        Me.lblRetenido.AutoSize = True
        Me.lblRetenido.ForeColor = System.Drawing.Color.White
        Me.lblRetenido.Location = New System.Drawing.Point(12, 116)
        Me.lblRetenido.Name = "lblRetenido"
        Me.lblRetenido.Text = "Retenido:"
        '
        'txtRetenido
        '
        Me.txtRetenido.Location = New System.Drawing.Point(120, 113)
        Me.txtRetenido.Name = "txtRetenido"
        Me.txtRetenido.ReadOnly = True
        Me.txtRetenido.Size = New System.Drawing.Size(110, 21)
        Me.txtRetenido.TabIndex = 2
        Me.txtRetenido.TabStop = False
        '
        'lblNro
        '
        Me.lblNro.AutoSize = True
        Me.lblNro.ForeColor = System.Drawing.Color.White
        Me.lblNro.Location = New System.Drawing.Point(12, 143)
        Me.lblNro.Name = "lblNro"
        Me.lblNro.Text = "Nro. certificado:"
        '
        'txtNroRetencion
        '
        Me.txtNroRetencion.Location = New System.Drawing.Point(120, 140)
        Me.txtNroRetencion.Name = "txtNroRetencion"
        Me.txtNroRetencion.Size = New System.Drawing.Size(110, 21)
        Me.txtNroRetencion.TabIndex = 3
        '
        'lblFecha
        '
        Me.lblFecha.AutoSize = True
        Me.lblFecha.ForeColor = System.Drawing.Color.White
        Me.lblFecha.Location = New System.Drawing.Point(12, 170)
        Me.lblFecha.Name = "lblFecha"
        Me.lblFecha.Text = "Fecha:"
        '
        'dtpFecha
        '
        Me.dtpFecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecha.Location = New System.Drawing.Point(120, 167)
        Me.dtpFecha.Name = "dtpFecha"
        Me.dtpFecha.Size = New System.Drawing.Size(110, 21)
        Me.dtpFecha.TabIndex = 4
        '
        'btnAceptar
        '
        Me.btnAceptar.Location = New System.Drawing.Point(164, 205)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(90, 28)
        Me.btnAceptar.TabIndex = 5
        Me.btnAceptar.Text = "Aceptar"
        '
        'btnCancelar
        '
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancelar.Location = New System.Drawing.Point(260, 205)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(90, 28)
        Me.btnCancelar.TabIndex = 6
        Me.btnCancelar.Text = "Cancelar"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'FrmOrdenPagoRetencion
        '
        Me.AcceptButton = Me.btnAceptar
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.CancelButton = Me.btnCancelar
        Me.ClientSize = New System.Drawing.Size(368, 245)
        Me.Controls.Add(Me.lblProveedor)
        Me.Controls.Add(Me.lblRetencion)
        Me.Controls.Add(Me.cbxRetencion)
        Me.Controls.Add(Me.lblPorcentaje)
        Me.Controls.Add(Me.lblNeto)
        Me.Controls.Add(Me.txtNeto)
        Me.Controls.Add(Me.lblRetenido)
        Me.Controls.Add(Me.txtRetenido)
        Me.Controls.Add(Me.lblNro)
        Me.Controls.Add(Me.txtNroRetencion)
        Me.Controls.Add(Me.lblFecha)
        Me.Controls.Add(Me.dtpFecha)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.btnCancelar)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmOrdenPagoRetencion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Retención de la Orden de Pago"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblProveedor As System.Windows.Forms.Label
    Friend WithEvents lblRetencion As System.Windows.Forms.Label
    Friend WithEvents cbxRetencion As System.Windows.Forms.ComboBox
    Friend WithEvents lblPorcentaje As System.Windows.Forms.Label
    Friend WithEvents lblNeto As System.Windows.Forms.Label
    Friend WithEvents txtNeto As System.Windows.Forms.TextBox
    Friend WithEvents lblRetenido As System.Windows.Forms.Label
    Friend WithEvents txtRetenido As System.Windows.Forms.TextBox
    Friend WithEvents lblNro As System.Windows.Forms.Label
    Friend WithEvents txtNroRetencion As System.Windows.Forms.TextBox
    Friend WithEvents lblFecha As System.Windows.Forms.Label
    Friend WithEvents dtpFecha As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
End Class
