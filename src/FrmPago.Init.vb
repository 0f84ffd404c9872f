' Builds the payment form around a payment P. It stores the session and creates the controls. It
' then loads the amount and collects the card payments of the other listed payments. Last, it
' applies the read-only or coupon-only locks, the date, the current-account flag and the amount
' lock.
Imports modComunicacion
Imports modCuentas
Imports modEntities
Imports modFiscal
Imports modWebServices
Imports System.Math

Partial Public Class FrmPago
    Inherits System.Windows.Forms.Form

    Protected Cls As New ClsPago
    ''' <summary>
    ''' Holds the card data of every other payment in lst_Pago whose tarjeta_cobro_id is above zero.
    ''' </summary>
    Private lst_pagosTarj As New List(Of pago_tarjeta)
    Private modifCupon As Boolean = False
#Region " CuentaCorrienteCliente "
#End Region

    Private PagoAlCliente As Boolean = False
    Private noActualizar As Boolean = True
    Private cuotasCCxDef As Integer = 0
    Private visualizarMensajeCtaCte As Boolean = True

    Public Sub New(ClsVarSession As modEntities.ClsVariablesSesion, ByRef P As pago,
                   Optional PreFc As Boolean = False, Optional Importe As Decimal = 0,
                   Optional ByVal lst_Pago As List(Of modEntities.pago) = Nothing,
                   Optional soloLectura As Boolean = False, Optional soloModificarCupon As Boolean = False, Optional fecha As DateTime = Nothing,
                   Optional CtaCte As Boolean = True, Optional cliente As cliente = Nothing, Optional PagoAlCliente As Boolean = False, Optional inhabilitarImporte As Boolean? = Nothing)

        ClsVariablesSesion.Instancia = ClsVarSession

        ' Llamada necesaria para el Diseñador.
        InitializeComponent()

        Cls.Cliente = cliente

        ' Runs after InitializeComponent because it uses a grid that the designer creates.
        Init()


        PreFactura = PreFc
        Cls.Pago = P

        ' A passed Importe takes priority. For example, Importe 0 with P.importe 150 shows 150,
        ' while Importe 80 shows 80.
        If Importe = 0 And P.importe <> Nothing Then
            Me.txtImporte.Text = P.importe
        Else
            Me.txtImporte.Text = Importe
        End If
        Cls.lstPagos = lst_Pago

        If lst_Pago IsNot Nothing Then
            For Each pg As pago In lst_Pago
                ' This is a reference comparison, so only the payment being edited is skipped.
                If pg IsNot P Then
                    If pg.PagoTarjeta.tarjeta_cobro_id > 0 Then
                        lst_pagosTarj.Add(pg.PagoTarjeta)
                    End If
                End If
            Next
        End If

        If soloLectura Then
            Me.GBPago.Enabled = False
            Me.GBCheque.Enabled = False
            Me.GBCuentaCte.Enabled = False
            Me.GBTarjeta.Enabled = False
            Me.GBCuentaDigital.Enabled = False
            Me.GBTranferenciaCruzada.Enabled = False
            Me.btnAceptar.Enabled = False
        End If
        If soloModificarCupon Then
            Me.modifCupon = True
            Me.txtImporte.Enabled = False
            Me.cbxFormaPago.Enabled = False
            ' Coupon-only mode forces the amount lock, overriding any value the caller passed.
            inhabilitarImporte = True
        End If

        ' An omitted date is DateTime's default value, so it falls back to ClsMain.FechaHoy.
        If fecha <> Nothing Then
            Me.fecha = fecha
        Else
            Me.fecha = ClsMain.FechaHoy
        End If
        Me.CuentaCte = CtaCte
        Me.PagoAlCliente = PagoAlCliente
        ' With no explicit value, the amount lock follows PagoAlCliente.
        If inhabilitarImporte Is Nothing Then
            Me.inhabilitarImporte = PagoAlCliente
        Else
            Me.inhabilitarImporte = inhabilitarImporte.Value
        End If
    End Sub

    Protected Sub Init()

        ' Keeps the grid to its defined columns.
        dgvPlanesFinanciacion.AutoGenerateColumns = False


    End Sub

End Class
