' Sets up a payment-entry form from either an invoice or a receipt, loading that document's
' existing payments into the shared ClsPago and computing importeMax as the document total minus
' the surcharges already on those payments. On load, the form applies styles, defaults the date,
' puts importeMax in the amount box, initializes controls and shows the payments. Option Compare
' Text makes string comparisons here case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports modEntidad
Imports modEntities
Imports modFunciones
Imports modReportes
Imports modTarjeta
Imports mdlTarjeta
Imports System.Windows.Forms.ListBox
Imports modCuentas
Imports modEstilos
Imports modWebServices
Imports modFiscal

Partial Public Class FrmPagos
    Inherits System.Windows.Forms.Form

    '----------------------------------------------
    'Require del Presupuesto
    '----------------------------------------------

#Region "Atributos"
    Private Cls As New ClsPago
    Private bgsPagos As New BindingSource
    Private lstB As New List(Of banco)
    Private tarjeta As tarjeta
    Private modifCupon As Boolean = False
    Private cuotasCCxDef As Integer = 0 'para ctas corrientes siempre hay un anticipo
    Private visualizarMensajeCtaCte As Boolean = True
    Private FormaPagoAux As New forma_pago
#End Region

#Region "Propiedades"

    Public ControlarMontoPago As Boolean = False
    Private inicializarCheque As Boolean = True
    Private inicializarTarjeta As Boolean = True
    Private inicializarCtaCte As Boolean = True
    Public Property Conciliado As Boolean? = Nothing
    Public Property ComprobanteFormaPago As String = ""

#End Region

#Region "Constructor"
    Public Sub New(ByVal lstSoloFPId As List(Of Integer), ByVal Factura As factura, Optional ByVal SeEstaModifPagos As Boolean = False)


        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.lstSoloFPId = lstSoloFPId

        Cls.Factura = Factura
        Cls.Cliente = Cls.Factura.Cliente

        Cls.lstPagos.AddRange(Cls.Factura.lst_Pago)
        ' The ceiling excludes surcharges already charged: for a total of 1000 with payment
        ' surcharges of 30 and 20, importeMax is 950.
        importeMax = Cls.Factura.v_TotalFactura - Cls.lstPagos.Sum(Function(x) x.vRecargoPesos)


        SeEstaModificandoPagos = SeEstaModifPagos
    End Sub

    Public Sub New(ByVal lstSoloFPId As List(Of Integer), ByVal Recibo As recibo)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.lstSoloFPId = lstSoloFPId

        Cls.Recibo = Recibo
        Cls.Cliente = Cls.Recibo.Cliente

        Cls.lstPagos.AddRange(Cls.Recibo.lst_Pago)

        ' The receipt path subtracts the recargo field, while the invoice path uses vRecargoPesos.
        importeMax = Cls.Recibo.v_total - Cls.lstPagos.Sum(Function(x) x.recargo)

    End Sub

#End Region

#Region "Eventos"

    Private Sub FrmPagos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AdecuarEstilos()
        ' #12:00:00 AM# is the default Date value, so an unset fecha becomes today.
        If fecha = #12:00:00 AM# Then fecha = modEntities.ClsMain.FechaHoy
        txtImporte.Text = importeMax
        InicializarControles()
        MostrarPago()
        ' The cancel handler is called directly with Nothing for sender and args, after the
        ' payments are displayed.
        btnCancelarPago_Click(Nothing, Nothing)
        lblAtajosFP.Text = modEntities.forma_pago.getStrAccesosRapidos(cbxFormaPago.DataSource)
        ' With Option Compare Text, any casing of the credit-note type matches, and the amount
        ' stays fixed at importeMax.
        If Cls.Factura.tipo_factura = "NOTA DE CREDITO" Then
            txtImporte.Enabled = False
        End If
    End Sub


#End Region

End Class
