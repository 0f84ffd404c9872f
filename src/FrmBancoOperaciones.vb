Imports modEntidad.ClsEntidad
Imports modFunciones.ClsFunciones

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmBancoOperaciones
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cbxTranBancoCuentaDestino As ComboBox
    Friend WithEvents lblTranBancoCuentaDestino As Label
    Friend WithEvents pnlTranOrigen As Panel
    Friend WithEvents txtTranImporte As TextBox
    Friend WithEvents lblTranSaldoBancoCuentaOrigen As Label
    Friend WithEvents cbxTranBancoCuentaOrigen As ComboBox
    Friend WithEvents chkTranDescubierto As CheckBox
    Friend WithEvents lblTranBancoCuentaOrigen As Label
    Friend WithEvents lblCobOrigen As Label
    Friend WithEvents lblCobDestino As Label
    Friend WithEvents pnlCobDestino As Panel
    Friend WithEvents cbxCobCuentaDestino As ComboBox
    ''' <summary>
    ''' This field is a Label despite its prefix, so it has only Label members and no ComboBox items
    ''' or selection.
    ''' </summary>
    Friend WithEvents cbx As Label
    Friend WithEvents pnlCobOrigen As Panel
    Friend WithEvents dgvCobCheques As DataGridView
    Friend WithEvents lblCobChequesOrigen As Label
    Friend WithEvents btnCobBuscarCheques As Button
    Friend WithEvents lklExtBilletes As LinkLabel
    Friend WithEvents lklCobBilletes As LinkLabel
    Friend WithEvents btnExtCargarCheque As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents cmsCheques As ContextMenuStrip
    Friend WithEvents btnQuitarCheque As ToolStripMenuItem
    Friend WithEvents detalleDataGridView As DataGridViewTextBoxColumn
    Friend WithEvents comprobanteDataGridView As DataGridViewTextBoxColumn
    Friend WithEvents colDepMonedaSimbolo As DataGridViewTextBoxColumn
    Friend WithEvents importeDataGridView As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents colExtMoneda As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents colCobMonedaSimbolo As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents txtBuscarCheques As TextBox
    Friend WithEvents txtCobBuscarCheques As TextBox
    Friend WithEvents chkCobroMantenerColor As CheckBox
    Friend WithEvents btnVerSaldosCtaCteBanco As Button
    Friend WithEvents btnVerSaldosCtaCteExt As Button
    Friend WithEvents btnVerSaldosCtaCteTrans As Button
    ''' <summary>
    ''' This tab holds the transfers still to be settled, alongside the deposit, withdrawal,
    ''' transfer and collection tabs declared above.
    ''' </summary>
    Friend WithEvents tbpTransfARendir As TabPage
    Friend WithEvents Panel1 As Panel
    Friend WithEvents txtBuscarTransfARendir As TextBox
    Friend WithEvents btnBuscarTransfARendir As Button
    Friend WithEvents dgvTransfARendir As DataGridView
    Friend WithEvents Label3 As Label
    Friend WithEvents colNroReferencia As DataGridViewTextBoxColumn
    Friend WithEvents colImporte As DataGridViewTextBoxColumn
    Friend WithEvents colCuentaDestino As DataGridViewTextBoxColumn

    ''' <summary>
    ''' Cls is not WithEvents and is not created in this declaration, so it is Nothing until
    ''' assigned, and its events cannot be bound with Handles.
    ''' </summary>
    Private Cls As ClsBancoOperacion
    ''' <summary>
    ''' These BindingSources are not declared WithEvents, so no Handles clause can bind to them; any
    ''' of their events must be wired with AddHandler. Both stay Nothing until created, so grid
    ''' bindings must wait until that happens.
    ''' </summary>
    Private bgsCheques, bgsTransfARendir As BindingSource
    ''' <summary>
    ''' A Boolean field starts as False, so anything gated on autVerSaldosBanco stays off until it
    ''' is explicitly set to True.
    ''' </summary>
    Private autVerSaldosBanco As Boolean
End Class
