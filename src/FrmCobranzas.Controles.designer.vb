Partial Class FrmCobranzas
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmsPagos As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnAgregarPago As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnModificarPago As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnQuitarPago As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gbxPagos As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents gbxLineas As System.Windows.Forms.GroupBox
    Friend WithEvents txtObservaciones As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnAnularCupon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents formapagoDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImportePesos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents importeDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents loteDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cuponDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Conciliado As System.Windows.Forms.DataGridViewTextBoxColumn
    Protected Friend WithEvents dtpFechaRecibo As DateTimePicker
    Protected Friend WithEvents cbxUsuario As ComboBox
    Protected Friend WithEvents cmsConceptos As ContextMenuStrip
    Protected Friend WithEvents cbxTipo As ComboBox
    Protected Friend WithEvents lblTitCliente As Label
    Protected Friend WithEvents btnAceptar As Button
    Protected Friend WithEvents btnCancelar As Button
    Protected Friend WithEvents btnCuotas As Button
    Protected Friend WithEvents lblDiferencia As Label
    Protected Friend WithEvents dgvReciboLinea As DataGridView
    Protected Friend WithEvents dgvPago As DataGridView
    Protected Friend WithEvents btnQuitarLinea As ToolStripMenuItem
    Protected Friend WithEvents lblClienteNyA As Label
    Protected Friend WithEvents lblCUIT As Label
    Protected Friend WithEvents btnModificarImporte As ToolStripMenuItem
    Protected Friend WithEvents lblSaldo As Label
    Friend WithEvents btnBuscarAnticipos As ToolStripMenuItem
    Friend WithEvents btnChequeSComprobante As ToolStripMenuItem
    Friend WithEvents txtNroRecibo As TextBox
    Friend WithEvents cmsHabilitar As ContextMenuStrip
    Friend WithEvents HabilitarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents cbxPtoVta As ComboBox
    Friend WithEvents btnVuelto As ToolStripMenuItem
    Friend WithEvents btnCheques As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents fechahora As DataGridViewTextBoxColumn
    Friend WithEvents descripcion As DataGridViewTextBoxColumn
    Friend WithEvents comprobante As DataGridViewTextBoxColumn
    Friend WithEvents cuota_cuotas As DataGridViewTextBoxColumn
    Friend WithEvents colMonedaSimb As DataGridViewTextBoxColumn
    Friend WithEvents saldo As DataGridViewTextBoxColumn
    Friend WithEvents vSubtotal As DataGridViewTextBoxColumn
    Friend WithEvents vencimiento As DataGridViewTextBoxColumn
    Friend WithEvents colVendedor As DataGridViewTextBoxColumn
    Friend WithEvents ErrorProvider1 As ErrorProvider

    Public Event RefreshNeeded As RefreshNeededEventHandler
End Class
