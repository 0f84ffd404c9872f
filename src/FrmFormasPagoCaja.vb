' Fills the amounts of the transfer lines when a cash closing (CIERRE), count (ARQUEO) or
' TRANSFERENCIA form is shown, then redraws the cash and voucher displays. The constructor passes
' the transfer flags to the base form and stores the operation type. The Shown handler sets the
' caption and calls CargarValoresIniciales, which reads session state and
' Cls.Transferencia.lst_TransferenciaLinea. Option Compare Text makes the comparisons against
' "CIERRE" and "TRANSFERENCIA" case-insensitive.
Option Compare Text
Imports modEntities
Imports modFunciones.FuncUtiles

Public Class FrmFormasPagoCaja
    ''' <summary>
    ''' The closing-mode entry of FrmTransferenciaTodo: tipo is CIERRE (the fondo), ARQUEO or
    ''' TRANSFERENCIA; what it saves stays pending until the shift is closed.
    ''' </summary>
    Public Sub New(tipo As String, permitirEnEstaSucursal As Boolean, transferirEfectivo As Boolean, transferirCheques As Boolean,
                   transferirCupones As Boolean, transferirVales As Boolean, transferirTransARendir As Boolean)
        MyBase.New(permitirEnEstaSucursal, transferirEfectivo, transferirCheques, transferirCupones, transferirVales, transferirTransARendir)
        InitializeComponent()
        tipoOperacion = tipo
        ' Keeping this False lets CargarValoresIniciales preselect the destination combos from the
        ' first pending transfer.
        generarTransferencia = False
    End Sub

    Private Sub FrmTransferencia_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub FrmTransferenciaTodo_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Text = tipoOperacion
        ' Amounts are filled each time the form is shown; the Load handler does nothing.
        CargarValoresIniciales()
    End Sub

    Private Sub CargarValoresIniciales()
        'Carga los valores por defecto de los textbox que componen los ingresos de dinero
        If tipoOperacion = "CIERRE" Then
            ' Only fondo settings for the session's branch are kept. They are used only when the
            ' shift has no fondo of its own.
            Dim lstFondos = ClsCaj.ConfiguracionCierreCaja.lstFondoCajaSucursal.FindAll(Function(x) x.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id)

            For Each _transf In Cls.Transferencia.lst_TransferenciaLinea
                If _transf.vEsEfectivo Then
                    If ClsVariablesSesion.Instancia.CajaOperacion.TieneFondoCaja Then
                        ' A fondo already on the shift takes precedence over the configured one.
                        _transf.importe = _transf.vFondoCaja
                    Else
                        If lstFondos IsNot Nothing AndAlso lstFondos.Any Then
                            Dim ffCaj = lstFondos.Find(Function(x) x.cuenta_id = _transf.cuenta_id)
                            If ffCaj IsNot Nothing Then
                                ' The configured fondo is matched by account and rounded half away
                                ' from zero, so 12.125 becomes 12.13. Cash lines with no matching
                                ' account keep their current amount.
                                _transf.importe = Math.Round(ffCaj.valor_fondo, 2, MidpointRounding.AwayFromZero)
                            End If
                        End If
                    End If
                End If
            Next
        Else
            ' Pending saved rows of the same type are collected. For TRANSFERENCIA, only rows
            ' whose line's cash flag equals transfEfectivo are kept.
            Dim lstCajaFPrev = ClsVariablesSesion.Instancia.CajaOperacion.lstCajaFormaPago.FindAll(Function(x) x.tipo = tipoOperacion AndAlso
                                                                                        x.vPendiente AndAlso
                                                                                        (tipoOperacion <> "TRANSFERENCIA" OrElse x.TransferenciaLinea.vEsEfectivo = transfEfectivo))
            ' The destination is preselected only when both combos are visible and at least one
            ' pending transfer exists.
            If Not generarTransferencia AndAlso cbxDestino.Visible AndAlso cbxCajaDestino.Visible Then
                If (ClsVariablesSesion.Instancia.CajaOperacion.vLstTransferenciasPendientes.Count > 0) Then
                    cbxDestino.SelectedValue = ClsVariablesSesion.Instancia.CajaOperacion.vLstTransferenciasPendientes.First.sucursal_destino
                    cbxCajaDestino.SelectedValue = ClsVariablesSesion.Instancia.CajaOperacion.vLstTransferenciasPendientes.First.caja_destino_id
                End If
            End If
            For Each _transf In Cls.Transferencia.lst_TransferenciaLinea
                If _transf.vEsEfectivo Then
                    Dim cajaFormaPrevia = lstCajaFPrev.Find(Function(x) x.FormaPago.cuenta_id = _transf.cuenta_id)
                    ' A saved row's amount is reused. If there is no saved row but the transfer
                    ' already has an id, the line is left unchanged.
                    If cajaFormaPrevia IsNot Nothing OrElse Cls.Transferencia.id > 0 Then
                        If cajaFormaPrevia IsNot Nothing Then _transf.importe = cajaFormaPrevia.importe
                    Else
                        If Not ClsCaj.OcultarTotalesCaja Then
                            ' Otherwise, unless totals are hidden, the line takes its balance
                            ' rounded half away from zero.
                            _transf.importe = Math.Round(_transf.v_saldo, 2, MidpointRounding.AwayFromZero)
                            If tipoOperacion = "TRANSFERENCIA" Then
                                ' For a transfer the fondo stays in the box: a balance of 500 with
                                ' a fondo of 200 sends 300, and a balance of 150 sends 0, never a
                                ' negative amount.
                                Dim nuevoTotal = _transf.importe - Math.Round(_transf.vFondoCaja, 2)
                                If nuevoTotal > 0 Then
                                    _transf.importe = nuevoTotal
                                Else
                                    _transf.importe = 0
                                End If
                            End If
                        End If
                    End If
                End If
            Next


            If (tipoOperacion = "TRANSFERENCIA") Then
                ' The voucher number comes from the first saved row linked to a transfer line,
                ' loaded by id and formatted by CerosAIzq to width 8.
                Dim cajaForma = lstCajaFPrev.Find(Function(x) x.transferencia_linea_id > 0)
                If cajaForma IsNot Nothing AndAlso cajaForma.TransferenciaLinea.transferencia_id > 0 Then
                    Dim transf = New transferencia
                    transf.FillBytransferencia(cajaForma.TransferenciaLinea.transferencia_id, ClsVariablesSesion.Instancia.getConn)
                    txtComprobante.Text = CerosAIzq(CStr(transf.nro_transferencia), 8, "0", True)
                End If
            End If

            If tipoOperacion = "TRANSFERENCIA" AndAlso (transfCupones Or transfCheques Or transfVales) Then
                'Debe controlar las otras formas de pago y agregarlas a la lista de transferencia linea para la transferencia electronica
                For Each _cajaFPago In lstCajaFPrev.FindAll(Function(x) x.tipo = "TRANSFERENCIA" AndAlso Not x.TransferenciaLinea.vEsEfectivo)
                    Dim _transfLinea = _cajaFPago.TransferenciaLinea
                    _transfLinea.Transferencia = Cls.Transferencia
                    Cls.Transferencia.lst_TransferenciaLinea.Add(_transfLinea)
                Next
            End If
        End If

        ' Both displays are refreshed on every path, after the amounts are set.
        MostrarEfectivo()
        MostrarComprobantes()
    End Sub

#Region "Formas de pago"

#End Region

End Class
