' Adapts the base payment form to one invoice. Either constructor seeds the base form from a
' payment or from the invoice's payment list, then stores the invoice in the shared Cls state. On
' load, an invoice linked to a saved prefactura has its payment inputs locked.
Imports modFiscal.UtilitariosDeFacturacion
Imports modFunciones.FuncionesGenerales
Imports modEntities
Imports modFunciones
Imports modImagenes
Imports modReportes
Imports modTarjeta.Cls_Utility
Imports modTarjeta
Imports modCompras
Imports modWebServices
Imports modEntidad
Imports modCuentas
Imports modRecursos
Imports modTarjeta.ClsCuentaCorriente

Partial Public Class FrmPagoFactura
    Inherits FrmPago
    Sub New(ByVal clsVarSes As ClsVariablesSesion, pago As pago, Optional importe As Decimal = 0, Optional ByVal permitirCC As Boolean = True)


        MyBase.New(clsVarSes, pago.Factura.v_isPreFactura, importe, pago, Date.MinValue, permitirCC, 1, pago.vCliente)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Me.Name = "FrmPago"
        Cls.Pago = pago
        ' Falls back to whatever invoice the base constructor set when the payment has none; the
        ' next line reads its payment list, so Cls.Factura must not be Nothing here.
        Cls.Factura = If(pago.Factura IsNot Nothing, pago.Factura, Cls.Factura)
        Cls.lstPagos = Cls.Factura.lst_Pago

    End Sub
    Sub New(ByVal clsVarSes As ClsVariablesSesion, factura As factura, Optional importe As Decimal = 0, Optional ByVal permitirCC As Boolean = True)


        MyBase.New(clsVarSes, factura.v_isPreFactura, importe, factura.lst_Pago, Date.MinValue, permitirCC, factura.Cliente, 1)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Me.Name = "FrmPago"
        Cls.Factura = factura


    End Sub
    Private Sub FrmPagoFactura_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' VB's And evaluates both operands, so Prefactura must be non-null even for prefacturas;
        ' an id of 0 leaves everything editable.
        If Cls.Factura.Prefactura.id > 0 And Cls.Factura.v_isPreFactura = False Then
            cbxFormaPago.Enabled = False
            txtImporte.Enabled = False
            chkDeposito.Enabled = False
            dtpPrimerVencimiento.Enabled = False
            dgvPlanesFinanciacion.Enabled = False

            cbxTarjeta.Enabled = False
            cbxBanco.Enabled = False
            cbxPlan.Enabled = False
            NUDCuotas.Enabled = False
            cbxCuentaDigital.Enabled = False

            cbxConvenio.Enabled = False
            NUDValeCuotas.Enabled = False
        End If
    End Sub



End Class
