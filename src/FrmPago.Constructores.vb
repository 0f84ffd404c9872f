' Constructors for the payment form, each running InitializeComponent and Init and then loading
' the shared Cls state (invoice, payment, client, payment list), the amount box, the date, the
' current-account flag and the default number of instalments. Overloads that take a session object
' install it as ClsVariablesSesion.Instancia first. Card payments already present
' (tarjeta_cobro_id greater than zero) are gathered into lst_pagosTarj. A date equal to the unset
' Date value is replaced by ClsMain.FechaHoy.
Imports modComunicacion
Imports modEntities
Imports modEntidad
Imports modFunciones
Imports modFiscal.modFiscal
Imports modRecursos
Imports modReportes
Imports Telerik.WinControls.UI
Imports modWebServices
Imports modTarjeta
Imports modCuentas
Imports modCompras.WFReclamar
Imports modPermisos
Partial Public Class FrmPago
    Inherits System.Windows.Forms.Form

    Public Sub New()

        ' Esta llamada es exigida por el Diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Me.Init()

    End Sub
    Public Sub New(ClsVarSession As ClsVariablesSesion, Importe As Decimal, Vuelto As Boolean)
        ' The session is installed before the designer code and Init run, so it is in place when
        ' they execute.
        ClsVariablesSesion.Instancia = ClsVarSession
        InitializeComponent()
        Init()

        Me.txtImporte.Text = Importe
        Cls.Pago.Vuelto = Vuelto
        ' Only an unset fecha is replaced with today's date; a fecha that is already set is left
        ' as it is.
        If Me.fecha <> CDate("00:00:00") Then
            Me.fecha = Me.fecha
        Else
            Me.fecha = ClsMain.FechaHoy
        End If
        CuentaCte = True
    End Sub

    Public Sub New(Factura As factura, Optional ByVal Pago As modEntities.pago = Nothing, Optional ByVal importe As Decimal = 0, Optional ByVal CtaCte As Boolean = True, Optional ByVal NroCuotas As Integer = 1)

        ' Esta llamada es exigida por el Diseñador.
        InitializeComponent()
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Cls.Factura = Factura
        With Cls.Factura
            ' Init runs only after Cls.Factura has been assigned.
            Me.Init()
            Me.PreFactura = .v_isPreFactura
            Cls.Pago = Pago
            Me.txtImporte.Text = importe
            If Pago IsNot Nothing Then
                ' An existing payment overrides the importe argument, rounded to two decimals, so
                ' 10.456 shows as 10.46.
                Me.txtImporte.Text = Math.Round(Pago.ImportePesos, 2)
            End If
            Cls.Cliente = .Cliente
            If .v_isPreFactura Then
                ' Nothing leaves the reconciliation choice open instead of forcing True or False.
                Me.Conciliado = Nothing 'preguntar si cobra en terminal o punto de pago
            Else
                Me.Conciliado = .conciliado
            End If
            Cls.lstPagos = .lst_Pago
            For Each pag In .lst_Pago
                ' Only payments that carry a card charge id are copied, so the form knows which
                ' card charges already exist.
                If pag.PagoTarjeta.tarjeta_cobro_id > 0 Then
                    Me.lst_pagosTarj.Add(pag.PagoTarjeta)
                End If
            Next
            Me.fecha = If(.fecha <> CDate("00:00:00"), .fecha, ClsMain.FechaHoy)
            Me.CuentaCte = CtaCte
            Me.cuotasCCxDef = NroCuotas
        End With

    End Sub

    Public Sub New(ClsVarSession As ClsVariablesSesion, PreFc As Boolean, Importe As Decimal, Optional ByVal lst_Pago As List(Of modEntities.pago) = Nothing, Optional ByVal fecha As Date = Nothing, Optional CtaCte As Boolean = True, Optional cliente As cliente = Nothing, Optional NroCuotas As Integer = 1)
        ClsVariablesSesion.Instancia = ClsVarSession
        Me.InitializeComponent()
        Cls.Cliente = cliente 'EL ORDEN DE LAS SENTENCIAS ES IMPORTANTE
        Me.Init()
        Me.PreFactura = PreFc

        Me.txtImporte.Text = Importe
        Cls.lstPagos = lst_Pago
        ' With no list passed, Cls.lstPagos stays Nothing and no card payments are collected.
        If lst_Pago IsNot Nothing Then
            For Each pag In lst_Pago
                If pag.PagoTarjeta.tarjeta_cobro_id > 0 Then
                    Me.lst_pagosTarj.Add(pag.PagoTarjeta)
                End If
            Next
        End If
        If fecha <> CDate("00:00:00") Then
            Me.fecha = fecha
        Else
            Me.fecha = ClsMain.FechaHoy
        End If
        Me.CuentaCte = CtaCte
        Me.cuotasCCxDef = NroCuotas
    End Sub

    Public Sub New(ClsVarSession As ClsVariablesSesion, PreFc As Boolean, Importe As Decimal, Pago As pago, Optional ByVal fecha As Date = Nothing, Optional CtaCte As Boolean = True, Optional NroCuotas As Integer = 1, Optional Cliente As modEntities.cliente = Nothing)
        ClsVariablesSesion.Instancia = ClsVarSession

        Me.InitializeComponent()
        Cls.Cliente = Cliente 'EL ORDEN DE LAS SENTENCIAS ES IMPORTANTE
        Me.Init()
        Me.PreFactura = PreFc

        Me.txtImporte.Text = Importe
        If Pago IsNot Nothing Then
            For Each pag As pago In Pago.Factura.lst_Pago
                ' This comparison is by reference, so the payment being edited is skipped and its
                ' own card charge is not counted among the existing ones.
                If Not pag Is Pago Then
                    If pag.PagoTarjeta.tarjeta_cobro_id > 0 Then
                        Me.lst_pagosTarj.Add(pag.PagoTarjeta)
                    End If
                End If
            Next
        End If
        If fecha <> CDate("00:00:00") Then
            Me.fecha = fecha
        Else
            Me.fecha = ClsMain.FechaHoy
        End If
        Me.CuentaCte = CtaCte
        Me.Cls.Pago = Pago
        Me.cuotasCCxDef = NroCuotas
    End Sub

    ''' <summary>
    ''' Tri-state: Nothing means it is still undecided whether the charge is reconciled.
    ''' </summary>
    Public Property Conciliado As Boolean? = Nothing
    Public Property ComprobanteFormaPago As String = ""

End Class
