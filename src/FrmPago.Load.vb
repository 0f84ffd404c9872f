' Prepares the payment form on load. It snapshots the incoming payment and applies styles, then
' binds each selection list (cards, bank accounts, payment methods, digital accounts,
' withholdings, agreements) from session-wide enumerations. The payment-method list is narrowed in
' turn by payment direction, client category, voucher, reconciliation state, current-account
' limits, change-giving and final-consumer rules. Existing payment data is loaded only after every
' list is bound, and noActualizar is cleared after that. When a bank cutoff day is configured, it
' ends by suggesting the month of the first due date. Option Compare Text makes the string
' comparisons below, such as "SI" or the cutoff day, case-insensitive.
Option Compare Text

Imports modCompras.ClsCompras
Imports modEntidad.ClsEntidad
Imports modEntities.ClsEnumerados
Imports modEntities.ClsVariablesSesion
Imports modEntities.ClsMain
Imports modEntities
Imports modFunciones
Imports modPermisos.ClsPermisos
Imports Telerik.WinControls.UI
Imports modEstilos.ClsEstilo

Imports modFiscal.ClsFiscal
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Threading
Imports Telerik.Reporting
Imports Telerik.ReportViewer.WinForms
Imports Telerik.Reporting.Drawing
Imports modEntidad
Imports modTarjeta.ClsTarjeta
Imports modWebServices
Imports modFiscal
Imports modImagenes
Imports modEstilos
Imports modComunicacion
Imports modRecursos.FrmMsg
Imports modReportes
Partial Public Class FrmPago
    Inherits System.Windows.Forms.Form

    Public Sub FrmPago_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If Cls.Pago IsNot Nothing Then
            ' The clone is taken before any control is bound or CargarDatos runs, so pagoBackup
            ' holds the payment as it arrived.
            pagoBackup = Cls.Pago.CloneAll()
        End If

        AplicarEstilo(Me, ClsVariablesSesion.Instancia)


        SetearEstiloGrilla()


        Dim minimo As String = parametro.GetValor("MINIMO PRIMER VENCIMIENTO CTACTE", "0", "Minimo de dias para el primer vencimiento en pagos de cuenta corriente")

        ' A non-numeric parameter falls back to zero days, making today the earliest first due
        ' date; a value of "3" makes it today plus three days.
        If Not IsNumeric(minimo) Then minimo = 0

        dtpPrimerVencimiento.MinDate = FechaHoy.AddDays(minimo)

        txtImporte.Enabled = Not inhabilitarImporte

        ' When the company pays the client, the roles swap. The client is the payee and the
        ' company is the account holder. The origin account is chosen from the company's active
        ' bank accounts instead of typed as a bank name.
        If PagoAlCliente Then

            txtPagueseA.Text = Cls.Cliente.AyN
            txtTitularCuenta.Text = ClsVariablesSesion.Instancia.Empresa.razonsocial
            txtTitularCuenta.Enabled = False
            cbxBancoSucursalCuenta.Visible = True
            txtBanco.Visible = False


            With cbxBancoSucursalCuenta
                .ValueMember = "id"
                .DisplayMember = "vCuentaBancoCorto"
                .DataSource = ClsEnumerados.Instancia.lstBancoSucursalCuentaActivas.Where(Function(c) c.tipo <> "CUENTA TARJETA").ToList()
            End With

            lblCuentaDestino.Text = "Cuenta Origen:"

            FuncUtiles.cbxAjustaAncho(cbxBancoSucursalCuenta)

            lblTitBanco.Text = "Cuenta Bancaria:"
        Else

            txtPagueseA.Text = ClsVariablesSesion.Instancia.Empresa.razonsocial
            txtTitularCuenta.Text = Cls.Cliente.AyN
            cbxBancoSucursalCuenta.Visible = False
            txtBanco.Visible = True

            lblTitBanco.Text = "Banco:"
        End If


        With cbxTarjeta
            .DisplayMember = "nombre"
            .ValueMember = "id"


            ' Only active cards with no child cards are offered. If the payment method names a
            ' card type, the card's type must also match it, trimmed and case-insensitive.
            Dim l As List(Of tarjeta) = ClsEnumerados.Instancia.lst_tarjeta.FindAll(Function(x) x.activo AndAlso x.lst_Tarjeta.Count = 0 AndAlso (String.IsNullOrWhiteSpace(Cls.Pago.Forma_pago.vTarjetaTipo) OrElse Cls.Pago.Forma_pago.vTarjetaTipo.Trim.ToUpper = x.tipo.Trim.ToUpper))
            .DataSource = l


        End With
        FuncUtiles.cbxAjustaAncho(cbxTarjeta)

        If cbxTarjeta.Items.Count = 0 Then
        End If


        With cbxCuentaDestino
            .DisplayMember = "v_Descripcion"
            .ValueMember = "id"
            .DataSource = ClsEnumerados.Instancia.lstBancoSucursalCuentaActivas.Where(Function(c) c.tipo <> "CUENTA TARJETA").ToList()
        End With

        FuncUtiles.cbxAjustaAncho(cbxCuentaDestino)


        With cbxFormaPago
            .DisplayMember = "nombre"
            .ValueMember = "id"
            Dim listaFormas As New List(Of forma_pago)
            ' Payments to the client use methods whose aplicable mentions "proveedor"; otherwise
            ' "cliente". Both are limited to the current branch and sorted by orden.
            If PagoAlCliente Then
                listaFormas = ClsEnumerados.Instancia.Formas_Pago.Where(Function(f) f.lst_forma_pago_sucursal.Exists(Function(x) x.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id) And f.aplicable.ToLower.Contains("proveedor")).OrderBy(Function(f) f.orden).ToList()
            Else
                listaFormas = ClsEnumerados.Instancia.Formas_Pago.Where(Function(f) f.lst_forma_pago_sucursal.Exists(Function(x) x.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id) And f.aplicable.ToLower.Contains("cliente")).OrderBy(Function(f) f.orden).ToList() 'Cliente
                ' A client with category links and a non-empty category method list gets that list
                ' instead, replacing the branch-based one; a non-zero Count converts to True here.
                If Cls.Cliente IsNot Nothing And Cls.Cliente.lst_ClienteClienteCat.Count AndAlso Cls.Cliente.vLstFormasPagoCategoria.Count > 0 Then
                    listaFormas = Cls.Cliente.vLstFormasPagoCategoria
                End If
                ' For a saved client (id above zero), when the "CLIENTE.OPERA CON" characteristic
                ' is active, only methods that PagoCliente.EsCubrimientoVisible accepts remain.
                If Cls.Cliente.id > 0 AndAlso ClsEnumerados.Instancia.lstCaracteristicaActivas.Exists(Function(x) x.tipo = "CLIENTE.OPERA CON") Then
                    listaFormas = listaFormas.FindAll(AddressOf PagoCliente.EsCubrimientoVisible)
                End If
            End If

            If ComprobanteFormaPago.Trim.Length > 0 Then

                ' A non-blank voucher restricts the list to methods whose additional data matches
                ' it.
                listaFormas = listaFormas.FindAll(Function(x) x.hasAdicional("comprobante", ComprobanteFormaPago))

            End If


            If Conciliado IsNot Nothing Then

                ' Conciliado is a nullable flag. "SI" methods stay only when it is True, "NO" only
                ' when it is False, and "AMBOS" always; Nothing skips this filter.
                listaFormas = listaFormas.FindAll(Function(x) (x.operacion_conciliada = "SI" AndAlso Conciliado = True) OrElse (x.operacion_conciliada.ToUpper = "AMBOS") OrElse (x.operacion_conciliada = "NO" AndAlso Not Conciliado))


            End If


            Dim ctacte_muchos As Boolean = CBool(parametro.GetValor("PERMITIR VARIOS PAGOS CTA CTE", "0", "1=Permite cargar varios pagos de tipo Cta Cte en factura de cliente. 0=Permite un solo pago Cta Cte."))
            ' Counts current-account payments already on the invoice, ignoring rows marked "D".
            Dim nroCtaCte As Integer = Cls.lstPagos.FindAll(Function(x) x.Forma_pago.tipo.Trim.ToUpper = "CTA CTE" And Not x.EstadoFila = "D").Count
            If Not ctacte_muchos AndAlso nroCtaCte > 0 Then
                ' With the parameter at 0 and one existing current-account payment, that method is
                ' still offered only if the payment being edited is that one. A second payment or
                ' a different one hides it, as does any count above one.
                If Not (nroCtaCte = 1 AndAlso Cls.Pago.Forma_pago.tipo.Trim.ToUpper = "CTA CTE") Then
                    CuentaCte = False
                End If

            End If

            If Not CuentaCte Then
                listaFormas.RemoveAll(Function(x) x.tipo = "CTA CTE")
            End If

            If Cls.Pago.vuelto Then
                listaFormas.RemoveAll(Function(x) Not x.vAdicVuelto)
            End If


            ' Under combination control, each method is tested as a lone payment against the
            ' invoice lines, and the result is stored in npCombinable for the combination-aware
            ' display text. The message is discarded.
            If forma_pago_combinacion.ControlarCombinaciones Then

                .DisplayMember = "vNombreCombinacion"

                colPFcuotas.DataPropertyName = "vCuotaCombinacion"

                For Each fp In listaFormas


                    Dim pagos = New List(Of pago)

                    pagos.Add(New pago With {.forma_pago_id = fp.id})

                    Dim msg As String = ""

                    fp.npCombinable = forma_pago_combinacion.TienePagosCombinables(Cls.Factura.lst_FacturaLinea, pagos, msg)


                Next

            End If


            ' The final-consumer client loses methods flagged vExcluirConsumidorFinal; id 0 never
            ' matches.
            If Cls.Cliente.id <> 0 AndAlso Cls.Cliente.id = cfg_Configuracion.Param_ID_CLIENTE_CONSUMIDOR_FINAL Then

                listaFormas = listaFormas.FindAll(Function(x) x.vExcluirConsumidorFinal = False)

            End If

            ' DataSource is assigned last so the filtered list and the DisplayMember chosen above
            ' apply together.
            .DataSource = listaFormas
        End With
        FuncUtiles.cbxAjustaAncho(cbxFormaPago)

        ' Each of the digital-account, withholding and agreement lists is bound only when some
        ' payment method's type contains the matching word.
        Dim FpDigital As forma_pago = ClsEnumerados.Instancia.Formas_Pago.Find(Function(x) x.tipo.ToLower.Contains("cuenta digital"))
        If FpDigital IsNot Nothing Then
            With cbxCuentaDigital
                .DisplayMember = "v_Descripcion"
                .ValueMember = "id"
                .DataSource = ClsEnumerados.Instancia.lst_cuenta_digital
            End With
            FuncUtiles.cbxAjustaAncho(cbxCuentaDigital)
        End If

        dtpFechahoraPagoCuenta.Value = FechaHora
        dtpFechaRetencion.Value = FechaHoy
        ' A withholding date cannot be later than today.
        dtpFechaRetencion.MaxDate = FechaHoy
        Dim FpRetencion As forma_pago = ClsEnumerados.Instancia.Formas_Pago.Find(Function(x) x.tipo.ToLower.Contains("retencion"))
        If FpRetencion IsNot Nothing Then
            With cbxRetencion
                .DisplayMember = "nombre"
                .ValueMember = "id"
                .DataSource = ClsEnumerados.Instancia.lstRetencion.Where(Function(r) r.tipo = "SUFRIDA").ToList
            End With
            FuncUtiles.cbxAjustaAncho(cbxRetencion)
        End If

        Dim FpVale As forma_pago = ClsEnumerados.Instancia.Formas_Pago.Find(Function(x) x.tipo.ToLower.Contains("vale"))
        If FpVale IsNot Nothing Then
            With cbxConvenio
                .DisplayMember = "nombre"
                .ValueMember = "entidad_id"
                ' Agreements are filtered by ClsPago.EstaEnSucursal and keyed by entidad_id rather
                ' than id.
                Dim ListaConv As List(Of convenio) = ClsEnumerados.Instancia.lstConvenios.FindAll(AddressOf ClsPago.EstaEnSucursal)
                If forma_pago_combinacion.ControlarCombinaciones Then

                    .DisplayMember = "vNombreCombinacion"

                    For Each cc In ListaConv


                        Dim pagos = New List(Of pago)

                        ' A synthetic VALE payment for each agreement's entity lets the
                        ' combination rules be checked per agreement.
                        pagos.Add(New pago With {.Forma_pago = New forma_pago With {.tipo = "VALE"}, .PagoVale = New pago_vale With {.entidad_id = cc.entidad_id}})

                        Dim msg As String = ""

                        cc.npCombinable = forma_pago_combinacion.TienePagosCombinables(Cls.Factura.lst_FacturaLinea, pagos, msg)

                    Next

                End If
                .DataSource = ListaConv

            End With
            FuncUtiles.cbxAjustaAncho(cbxConvenio)

        End If

        If Cls.Pago.importe <> 0 Then
            ' CargarDatos runs only for a payment that already has an amount, and only after every
            ' list above is bound.
            CargarDatos()
        End If

        noActualizar = False

        If parametro.GetValor("CORTE_BANCARIO", "00", "Dia del corte bancario.Sugiere la fecha de vto., si la fecha actual es <= al corte, entonces el vto. es el ultimo dia del mes en curso, sino si es > el vto. es el ultimo dia del mes siguiente. Si es 00 no sugiere vto.") <> "00" Then
            Dim listaMeses As New List(Of String)
            listaMeses = ClsPago.ArmarListaMeses()
            cbxMesPrimerVencimiento.DataSource = listaMeses
            Dim vtoMes, vtoAño As String
            Dim format As DateTimeFormatInfo = Thread.CurrentThread.CurrentCulture.DateTimeFormat
            ' The day is zero-padded to two digits and compared as text with the cutoff. A cutoff
            ' of "15" on day 07 gives "07" <= "15", so the current month is chosen; day 20 picks
            ' the next month. The item text, uppercase month name plus year in the current
            ' culture, must match what ArmarListaMeses produced or nothing is selected.
            If FuncUtiles.CerosAIzq(FechaHoy.Day, 2, "0").ToString <= parametro.GetValor("CORTE_BANCARIO", "00", "Determina el dia del corte bancario.Sirve para sugerir la fecha de vencimiento, si la fecha acutal es menor al corte, entonces el vencimiento es el ultimo dia del mes en curso, sino si es mayor entonces el vencimiento es el ultimo dia del mes siguiente. Si es 00 no se sugiere vencimiento.") Then
                vtoMes = format.GetMonthName(FechaHoy.Month).ToUpper
                vtoAño = FechaHoy.Year
                cbxMesPrimerVencimiento.SelectedItem = vtoMes + " " + vtoAño
            Else
                vtoMes = format.GetMonthName(FechaHoy.AddMonths(1).Month).ToUpper
                vtoAño = FechaHoy.AddMonths(1).Year
                cbxMesPrimerVencimiento.SelectedItem = vtoMes + " " + vtoAño
            End If
            ' A first due date already on the payment that is later than the suggestion takes
            ' precedence, and its own month and year are selected.
            If Cls.Pago.v_PrimerVencimiento > cbxMesPrimerVencimiento.SelectedItem Then
                cbxMesPrimerVencimiento.SelectedItem = format.GetMonthName(Cls.Pago.v_PrimerVencimiento.Month).ToUpper + " " + Cls.Pago.v_PrimerVencimiento.Year.ToString.ToUpper
            End If

        End If

    End Sub

End Class
