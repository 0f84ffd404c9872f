Imports modReportes
Imports modEntities
Imports modFunciones
Imports modComunicacion
Imports System.Xml.Serialization

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmPago
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents NUDValeCuotas As NumericUpDown
    Friend WithEvents txtValeComprobante As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents cbxConvenio As ComboBox
    Friend WithEvents Label15 As Label
    Friend WithEvents txtPagueseA As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents GBRetencion As GroupBox
    Friend WithEvents cbxRetencion As ComboBox
    Friend WithEvents txtNroRetencion As TextBox
    Friend WithEvents dtpFechaRetencion As DateTimePicker
    Friend WithEvents Label19 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents txtImporteNeto As TextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents lblImporteRetenido As Label
    Friend WithEvents GBCuentaDigital As GroupBox
    Friend WithEvents cbxCuentaDigital As ComboBox
    Friend WithEvents txtNroCupon As TextBox
    Friend WithEvents Label27 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents lblSaldo As Label
    Friend WithEvents lblRecargo As Label
    Friend WithEvents cbxBancoSucursalCuenta As ComboBox
    Friend WithEvents txtComprobanteCtaCte As TextBox
    Friend WithEvents lblComprobanteCtaCte As Label
    ''' <summary>
    ''' A second ErrorProvider beside erpError. Each clears only the icons it set itself, so an
    ''' error set through one stays visible after the other is cleared.
    ''' </summary>
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents cbxMesPrimerVencimiento As ComboBox
    Friend WithEvents pbxAutorizVencCtaCte As PictureBox
    Friend WithEvents lblLeyendaCC As Label
    Friend WithEvents colPFcuotas As DataGridViewTextBoxColumn
    Friend WithEvents importeDataGridView As DataGridViewTextBoxColumn
    Friend WithEvents colInteres As DataGridViewTextBoxColumn
    Friend WithEvents colVencimiento As DataGridViewTextBoxColumn
    Friend WithEvents GBTranferenciaCruzada As GroupBox
    Friend WithEvents dtpFechaTransCruzada As DateTimePicker
    Friend WithEvents txtNroReferenciaTransCruzada As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents lblNonbreProvDestinatario As Label
    Friend WithEvents btnBuscarProveedor As Button
    Friend WithEvents lblProveedor As Label

    ''' <summary>
    ''' These Boolean flags start as False until code sets them.
    ''' </summary>
    Dim PreFactura As Boolean
    Dim BSCheque As BindingSource
    Dim BSPagoTarjeta As BindingSource
    Dim CuentaCte As Boolean
    ''' <summary>
    ''' Starts as Date.MinValue until assigned. Comparing against it before then does not mean no
    ''' date was chosen.
    ''' </summary>
    Dim fecha As Date
    Dim inhabilitarImporte As Boolean
    Dim BancoIdSeleccionado As Integer
    Dim CuotaSeleccionado As Integer
    Dim PosnetIdSeleccionado As Integer
    Dim pagoBackup As pago
End Class
