' Payment entry form that declares the controls for card payments (terminal, card, lot, coupon,
' installments), current-account payments (financing plans, first due date) and bank transfers
' (destination account, date and time, reference). InicializarControlesTransferencia fills the
' transfer tab from the shared list of active accounts. Choosing a lot copies it into Cls.Lote.
' The coupon box uses that state when its Validating handler calls CuponInvalido, so a lot should
' be chosen before the coupon is validated.
Imports modEntities
Imports System.Data.Common
Imports modFunciones
Imports modEntidad
Imports Telerik.WinControls.UI
Imports modComunicacion
Imports modCuentas

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmPagos
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cbxPosnet As System.Windows.Forms.ComboBox
    Friend WithEvents cbxTarjeta As System.Windows.Forms.ComboBox
    Friend WithEvents lblPosnet As System.Windows.Forms.Label
    Friend WithEvents lblLote As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtCupon As System.Windows.Forms.TextBox
    Friend WithEvents NUDCuotas As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblCupon As System.Windows.Forms.Label
    Friend WithEvents txtLote As System.Windows.Forms.TextBox
    Friend WithEvents cbxLote As System.Windows.Forms.ComboBox
    Friend WithEvents gbxCtaCte As System.Windows.Forms.GroupBox
    Friend WithEvents lblLeyendaCC As System.Windows.Forms.Label
    Friend WithEvents pbxAutorizVencCtaCte As System.Windows.Forms.PictureBox
    Friend WithEvents cbxMesPrimerVencimiento As System.Windows.Forms.ComboBox
    Friend WithEvents txtComprobanteCtaCte As System.Windows.Forms.TextBox
    Friend WithEvents lblComprobanteCtaCte As System.Windows.Forms.Label
    Friend WithEvents dtpPrimerVencimiento As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblPrimerVencCtaCte As System.Windows.Forms.Label
    Friend WithEvents dgvPlanesFinanciacion As System.Windows.Forms.DataGridView
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents spcCtaCte As System.Windows.Forms.SplitContainer
    Friend WithEvents lblAtajosTarjeta As System.Windows.Forms.Label
    Friend WithEvents lblAtajosFP As System.Windows.Forms.Label
    Friend WithEvents cuotaDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents importeDataGridView As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIntereses As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colVencimiento As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The transfer tab's controls are filled in only by InicializarControlesTransferencia.
    ''' </summary>
    Friend WithEvents tbpTransferencia As System.Windows.Forms.TabPage
    Friend WithEvents gbxTransferencia As System.Windows.Forms.GroupBox
    Friend WithEvents lblNroRef As System.Windows.Forms.Label
    Friend WithEvents cbxCuentaDestino As System.Windows.Forms.ComboBox
    Friend WithEvents dtpFechahoraPagoCuenta As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtNroReferencia As System.Windows.Forms.TextBox
    Friend WithEvents lblFechaHora As System.Windows.Forms.Label
    Friend WithEvents lblCuentaDestino As System.Windows.Forms.Label

#Region "Propiedades y Eventos"
    Public Event PagosModificados As PagosModificadosEventHandler
    Public Event PagosFinalizado As PagosFinalizadoEventHandler
    Public Event PagosCancelado As PagosCanceladoEventHandler

    Private lstSoloFPId As List(Of Integer)
    Private importeMax As Decimal

    Private OcultarLoteCupon As Boolean
    Private fecha As Date
    Private BancoIdSeleccionado As Integer, CuotaSeleccionado As Integer
    Private PosnetIdSeleccionado As Integer

#End Region


#Region "Variables Auxiliares"
    Private SeEstaModificandoPagos As Boolean
    Private PagoActual As pago
#End Region

    Private modif As Boolean

    ''' <summary>The company's bank accounts a transfer may go to (card accounts left out).</summary>
    Private Sub InicializarControlesTransferencia()
        ' DisplayMember and ValueMember are set before DataSource. If DataSource came first, the
        ' combo would bind and show items through ToString before it knew which members to use.
        With cbxCuentaDestino
            .DisplayMember = "v_Descripcion"
            .ValueMember = "id"
            ' ToList binds the combo to a fixed snapshot of the filtered accounts, and the match
            ' on tipo is an exact string comparison. If every active account is a card account,
            ' the combo is left empty.
            .DataSource = ClsEnumerados.Instancia.lstBancoSucursalCuentaActivas.Where(Function(c) c.tipo <> "CUENTA TARJETA").ToList()
        End With
        ' This runs after DataSource is assigned, so it sees the items that were just loaded.
        FuncUtiles.cbxAjustaAncho(cbxCuentaDestino)
        ' The picker starts at ClsMain.FechaHora rather than the machine clock, and the user can
        ' still change it.
        dtpFechahoraPagoCuenta.Value = ClsMain.FechaHora
    End Sub

    ''' <summary>The coupon is checked against the chosen lot.</summary>
    Private Sub cbxLote_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxLote.SelectedIndexChanged
        ' When the selection is cleared, SelectedItem is Nothing, so the previous Cls.Lote is kept
        ' rather than reset. An item that is not a lote makes CType throw.
        If cbxLote.SelectedItem IsNot Nothing Then Cls.Lote = CType(cbxLote.SelectedItem, lote)
    End Sub

    ''' <summary>A repeated coupon stops the payment before it is added to the list.</summary>
    Private Sub txtCupon_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtCupon.Validating
        ' AndAlso short-circuits in order, so a hidden coupon box never blocks focus, and empty or
        ' non-numeric text (for example "" or "abc") never reaches CuponInvalido. Setting e.Cancel
        ' keeps focus in the box until the coupon changes.
        If txtCupon.Visible AndAlso IsNumeric(txtCupon.Text) AndAlso CuponInvalido() Then e.Cancel = True
    End Sub

End Class
