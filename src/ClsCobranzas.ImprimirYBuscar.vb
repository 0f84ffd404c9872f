' Shows, uploads or emails collection receipts, and builds the lists of pending invoices and
' pending receipts that collection screens work on. ImprimirRecibo either goes through a
' server-stored PDF or builds a report chosen by the receipt type of the point of sale. When it
' emails, it records a "sent" characteristic through ActualizarCaracteristicaEnvioMail.
' BuscarFacturasPendientes replaces lstFactura and lstFacturasExcluidasCobranza on each call.
' BuscarRecibosPendientes keeps adding to lstRecibos across calls. Option Compare Text makes the =
' string comparisons in this file case-insensitive.
Option Compare Text

Imports modEntidad
Imports modEntities
Imports modFunciones
Imports modReportes
Imports modEstilos

Imports modCompras
Imports modFiscal
Imports modTarjeta
Imports MySql.Data.MySqlClient
Imports Telerik.Reporting
Imports modWebServices

Partial Public Class ClsCobranzas
    Inherits ClsMain

    ''' <summary>
    ''' With enviarPorMail False the receipt is shown on screen. With it True the receipt is emailed
    ''' instead, and nothing is shown.
    ''' </summary>
    Public Sub ImprimirRecibo(Optional ByVal enviarPorMail As Boolean = False, Optional reImprimiendo As Boolean = False, Optional ByVal imprimir As Boolean = True, Optional ByVal consultarSiEstaSeguro As Boolean = True, Optional ByVal mostrarObser As Boolean = False, Optional ByVal preguntarCantEspacios As Boolean = True, Optional ByVal ReciboDirecto As Boolean = False)
        Dim frm As New FrmConsultaReports
        Dim rcp
        Dim pdf As foto
        If Not enviarPorMail Then

            ' Both parameters must equal 1 for the server-PDF route. GetValor receives a default
            ' value and a description, so a missing parameter falls back to 0 for the first and 1
            ' for the second.
            If parametro.GetValor("USA WEBSERVICE FOTOS", 0, "Indica si guarda los comprobantes OT/PRESUPUESTO/RECIBO en el webService") = 1 AndAlso parametro.GetValor("USA WEBSERVICE FOTOS RECIBO", 1, "1=Los recibos se suben como PDF al servidor. 0=No se suben. Tiene prioridad el parámetro USA WEBSERVICE FOTOS") = 1 Then
                ' A first print uploads a new PDF. A reprint fetches the stored one, and if
                ' nothing is found the PDF is uploaded anyway.
                If Not reImprimiendo Then
                    pdf = SubirPDFRecibo()
                Else
                    pdf = ObtenerPDFRecibo()
                End If
                If pdf Is Nothing Then
                    pdf = SubirPDFRecibo()
                End If
            Else


                Dim lst As New List(Of recibo)
                lst.Add(Me.Recibo)
                ' The report layout comes from the point of sale's extra receipt setting. Any
                ' value not listed here gets the detailed report.
                Select Case Me.Recibo.PtoVta.vComprobanteReciboAdic.Trim.ToUpper
                    Case "RECIBO MASIVO SYRIBEX"
                        ImprimirReciboPreImpreso(lst, True, mostrarObser, preguntarCantEspacios, ReciboDirecto)
                        ' The pre-printed path opens its own viewer, so clearing imprimir stops
                        ' the code below from showing anything further.
                        imprimir = False

                    Case "RECIBO ORIGINAL",
                         "RECIBO ORIGINAL-DUPLICADO"
                        rcp = New rptReciboOriginalDuplicado
                        rcp.CargarDatos(Me.Recibo, cfg_Configuracion.Param_RECIBO_FORMATO_AGRUPADO)

                    Case "RECIBO TICKET"
                        rcp = New rptReciboTicket
                        rcp.CargarDatos(Me.Recibo)

                    Case Else
                        rcp = New rptReciboDetallado(ClsVariablesSesion.Instancia)
                        rcp.CargarDatos(Me.Recibo, cfg_Configuracion.Param_RECIBO_FORMATO_AGRUPADO)
                End Select
            End If

            If imprimir Then
                ' rcp stays Nothing on the server-PDF route, so the PDF is shown instead. A
                ' warning appears only when neither a report nor a PDF exists.
                If Not rcp Is Nothing Then
                    frm.ReportViewer1.Report = rcp
                    frm.ReportViewer1.RefreshReport()
                    frm.Show()
                Else
                    If pdf IsNot Nothing Then
                        MostrarPDFRecibo(pdf)
                    Else
                        MessageBox.Show("No se pudo generar el reporte del comprobante.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
            End If
        Else
            Dim estado_enviado As Boolean = False
            Dim estaSeguro As Boolean = True
            If consultarSiEstaSeguro Then
                ' The default button is No, so pressing Enter cancels the send.
                If MessageBox.Show("¿Está seguro de que desea enviar el comprobante por mail?", "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                    estaSeguro = False
                End If
            End If

            If estaSeguro Then
                Dim lst As New List(Of Report)
                ' Emailing only tells ticket receipts apart from the rest. Original/duplicate and
                ' mass-receipt types are sent as the detailed report, which here gets no
                ' grouped-format argument.
                Select Case Me.Recibo.PtoVta.vComprobanteReciboAdic.Trim.ToUpper
                    Case "RECIBO TICKET"
                        rcp = New rptReciboTicket
                        rcp.CargarDatos(Me.Recibo)
                    Case Else
                        rcp = New rptReciboDetallado(ClsVariablesSesion.Instancia)
                        rcp.CargarDatos(Me.Recibo)
                End Select
                lst.Add(rcp)
                ClsCampaniaComunicacion.EnviarPlantilla(Me.Recibo.cliente_id, "RECIBO", lst, estado_enviado)
            End If

            ' The characteristic is recorded only when estado_enviado is True after
            ' EnviarPlantilla has run.
            If estado_enviado Then
                ActualizarCaracteristicaEnvioMail(Recibo.id)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Records that the receipt was emailed as a recibo_caracteristica whose start and end are both
    ''' the current time and the current user. If no characteristic of that type exists, nothing is
    ''' stored and no dialog appears.
    ''' </summary>
    Protected Sub ActualizarCaracteristicaEnvioMail(ReciboId As Integer)

        Dim caracteristica As caracteristica = ClsEnumerados.Instancia.lstCaracteristica.Find(Function(x) x.tipo = "RECIBO.COMPROBANTE_ENVIADO")
        If caracteristica IsNot Nothing Then
            Dim c As New recibo_caracteristica
            Dim frm As Form = New FrmIngresar("Mail Enviado: ", "Obs.", "", "V"c, 0, True, True)
            ClsEstilo.AplicarEstilo(frm, ClsVariablesSesion.Instancia)
            ' The observation comes from the dialog's Tag on OK. On cancel the record is still
            ' inserted, just without observations.
            If frm.ShowDialog = DialogResult.OK Then
                c.observacion_inicio = frm.Tag
                c.observacion_fin = frm.Tag
            End If


            c.inicio = FechaHora
            c.caracteristica_id = caracteristica.id
            c.usuario_inicio_id = ClsVariablesSesion.Instancia.Usuario.id
            c.fin = FechaHora
            c.usuario_fin_id = ClsVariablesSesion.Instancia.Usuario.id
            c.recibo_id = ReciboId
            ' The insert uses the session connection and transaction from getConn and gettrn.
            c.Insert(getConn, gettrn)

        End If

    End Sub
    ''' <summary>
    ''' Renders a list of receipts with the mass pre-printed report. The user may first choose how
    ''' many blank spaces to leave at the start of the printout.
    ''' </summary>
    Public Sub ImprimirReciboPreImpreso(lstRecibo As List(Of recibo), Optional ByVal conLogoEmpresa As Boolean = False, Optional ByVal mostrarObserv As Boolean = False, Optional ByVal preguntarCantEspacios As Boolean = True, Optional ByVal ReciboDirecto As Boolean = False)
        Dim cantEspacios As Integer = 0
        If preguntarCantEspacios Then
            If MessageBox.Show("¿Desea dejar espacios en blanco al comienzo de la impresión?", "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                Dim frm As New FrmIngresar("Indique la cantidad de espacios en blanco a dejar", "", "", "I"c, 4, True, False)
                If frm.ShowDialog = DialogResult.OK Then
                    ' cantEspacios stays 0 when the user answers No or cancels the input form.
                    cantEspacios = frm.Tag
                End If

            End If
        End If
        Dim frmRep As New FrmConsultaReports
        Dim rcp As New rptRecibosMasivosSyribex
        rcp.CargarDatos(lstRecibo, cantEspacios, conLogoEmpresa, mostrarObserv, ReciboDirecto, 0)
        frmRep.ReportViewer1.Report = rcp
        frmRep.ReportViewer1.RefreshReport()
        frmRep.Show()
    End Sub
    ''' <summary>
    ''' Opens the collector commission settlement report for the given receipts in a non-modal
    ''' viewer.
    ''' </summary>
    Public Sub ImprimirComprobanteComisionesCobradores(lstRecibo As List(Of recibo))
        Dim frm As New FrmConsultaReports
        Dim rcp As New rptComprobanteRendicionComisiones
        rcp.CargarDatos(lstRecibo)
        frm.ReportViewer1.Report = rcp
        frm.ReportViewer1.RefreshReport()
        frm.Show()
    End Sub

    ''' <summary>
    ''' Returns True only when every receipt line's invoice is marked conciliado. A receipt with no
    ''' lines therefore returns True.
    ''' </summary>
    Public Function PuedeConciliarRecibo() As Boolean
        Return Not Recibo.lst_ReciboLinea.Exists(Function(x) Not x.Factura.conciliado)
    End Function

    ''' <summary>
    ''' Loads invoices with a balance for the date range, accounts, user and entity, then narrows
    ''' them in steps. Invoices blocked by a pending receipt go to lstFacturasExcluidasCobranza
    ''' instead.
    ''' </summary>
    Public Function BuscarFacturasPendientes(ByVal desde As Date, ByVal hasta As Date, ByVal usuario As usuario, ByVal lstCuentaId As List(Of Integer), entidadId As Integer) As List(Of factura)
        Me.lstFactura = Nothing
        Me.lstFacturasExcluidasCobranza = New List(Of factura)
        Me.lstFactura = factura.FillListByFacturasConSaldo(ClsVariablesSesion.Instancia.getConn, desde, hasta, 0, 0, 0, lstCuentaId, usuario.id, entidadId)
        factura.CargarRelaciones(Me.lstFactura, Nothing, True)

        ' Keeps only invoices with at least one payment whose payment method has
        ' vPagaEnDestinoAdic set.
        Me.lstFactura = Me.lstFactura.FindAll(Function(x) x.lst_Pago.Exists(Function(p) p.Forma_pago.vPagaEnDestinoAdic))

        ' An invoice survives if it has a credit-card payment conciliation calculator or a
        ' positive balance. For example, a balance of 0 with no such calculator is dropped.
        Me.lstFactura = Me.lstFactura.FindAll(
                            Function(x)
                                Return x.lst_FacturasCalculadoras.Exists(Function(y) y.tipo = FacturaCalculadora.TipoCalculo.CONCILIACION_PAGO_TARJETA_CREDITO) OrElse
                                             x.importe_saldo > 0
                            End Function)

        Dim lstFacturasCobrables As New List(Of factura)
        For Each f As factura In Me.lstFactura
            ' An invoice is excluded when any of its lines is already on a receipt that is pending
            ' and not annulled. This keeps it from being collected twice.
            If f.lst_FacturaLinea.Exists(Function(fl) fl.lst_ReciboLinea.FindAll(Function(rl) Not rl.Recibo.vEstaAnulado AndAlso rl.Recibo.vPendiente).Any) Then
                Me.lstFacturasExcluidasCobranza.Add(f)
            Else
                lstFacturasCobrables.Add(f)
            End If
        Next
        Me.lstFactura = lstFacturasCobrables

        'Ordenar Facturas por cliente ApeYNom
        Me.lstFactura = (From f In Me.lstFactura Order By f.Cliente.ApeyNom Select f).ToList

        Return Me.lstFactura
    End Function


    ''' <summary>
    ''' Appends pending receipts of the chosen collectors to lstRecibos. Ids already in the list are
    ''' passed as exclusions, so repeating a search adds no duplicates.
    ''' </summary>
    Public Function BuscarRecibosPendientes(ByVal usuario As usuario, ByVal nroRecibo As String, cualquierCobrador As Boolean) As List(Of modEntities.recibo)

        Dim lstIdsExcluir = (From r In Me.lstRecibos Select r.id).Distinct.ToList

        Dim lstCobradorId As New List(Of Integer)
        If cualquierCobrador Then
            ' Gathers, without repeats, every active user holding a role whose PERMISOS extra
            ' value contains "COBRADOR RENDICION".
            For Each usu As usuario In ClsEnumerados.Instancia.lst_UsuariosActivos
                For Each ur As usuario_rol In usu.lst_UsuarioRol
                    If ur.Rol.getAdicional("PERMISOS") IsNot Nothing Then
                        If ur.Rol.getAdicional("PERMISOS").Contains("COBRADOR RENDICION") Then
                            If Not lstCobradorId.Contains(usu.id) Then
                                lstCobradorId.Add(usu.id)
                            End If
                        End If
                    End If
                Next
            Next
        Else
            lstCobradorId.Add(usuario.id)
        End If
        ' A number with a dash has its two parts passed through CerosAIzq with widths 4 and 8 and
        ' rejoined. A number without a dash is passed on unchanged.
        Dim s As Integer = nroRecibo.Trim.IndexOf("-")
        If s > -1 Then
            nroRecibo = FuncUtiles.CerosAIzq(nroRecibo.Trim.Substring(0, s), 4, "0", True) & "-" & FuncUtiles.CerosAIzq(nroRecibo.Trim.Substring(s + 1), 8, "0", True)
        End If

        Dim lst As List(Of recibo) = recibo.FillListByPendientes(ClsVariablesSesion.Instancia.getConn, nroRecibo, lstCobradorId, lstIdsExcluir, Nothing, Date.MinValue, Date.MinValue)

        For Each reciboPendiente As recibo In lst
            ' Collects the distinct invoice numbers referenced by lines that point to an invoice.
            ' These numbers drive the installment lookup for the receipt's client.
            Dim Facturas As List(Of String) = (From rl As recibo_linea In reciboPendiente.lst_ReciboLinea Where rl.factura_id > 0 Select rl.Factura.nro_factura).Distinct.ToList
            If Facturas IsNot Nothing AndAlso Facturas.Any Then
                Dim lstCuotasDeClienteQueTieneElRecibo As List(Of libro_diario) = libro_diario.FillListByCuotasCliente(ClsVariablesSesion.Instancia.getConn, reciboPendiente.cliente_id, Nothing, True, "", Nothing, Nothing, Nothing, Facturas, 0, False, True)
                ' Keeps the receipt lines whose invoice id and installment number match one of the
                ' fetched installments.
                Dim lstRecibosLinea_ConCuotasClientes As List(Of recibo_linea) = reciboPendiente.lst_ReciboLinea.Where(Function(x) x.factura_id > 0 AndAlso lstCuotasDeClienteQueTieneElRecibo.Exists(Function(cuota) cuota.factura_id = x.factura_id AndAlso cuota.nro_cuota = x.nro_cuota)).ToList
                If lstRecibosLinea_ConCuotasClientes IsNot Nothing AndAlso lstRecibosLinea_ConCuotasClientes.Any Then 'si ninguna cuota, no continúo
                    ' Once any line matches, the receipt is flagged if any fetched installment is
                    ' unpaid, not only the matched ones.
                    If lstCuotasDeClienteQueTieneElRecibo.Exists(Function(cuota) cuota.vEstaImpaga) Then
                        reciboPendiente.vTieneCuotasImpagas = True

                    End If
                End If

            End If

            ' Receipts created by someone other than the searching user are marked so the caller
            ' can tell them apart.
            If usuario.id <> reciboPendiente.usuario_id Then
                reciboPendiente.npEsDeOtroUsuario = True
            End If

        Next
        ' The new receipts are appended, and then the whole accumulated list is re-sorted by
        ' client name.
        Me.lstRecibos.AddRange(lst)
        'Ordenar Recibos por cliente ApeYNom
        Me.lstRecibos = (From f In Me.lstRecibos Order By f.Cliente.ApeyNom Select f).ToList

        Return Me.lstRecibos
    End Function

    ''' <summary>
    ''' Holds installment lines and totals their late-payment interest as of the session's current
    ''' date.
    ''' </summary>
    Public Class InteresesCobranzas
        Private _lst As New List(Of InteresCobranzaLinea)
        Public ReadOnly Property lst As List(Of InteresCobranzaLinea)
            Get
                Return _lst
            End Get
        End Property
        Public Class InteresCobranzaLinea
            Public Property cuota As Integer
            Public Property nro_cuotas As Integer
            Public Property vencimiento As Date
            Public Property importe As Decimal
            Public Property comprobante As String
            Private _ValorInteres As Decimal
            ''' <summary>
            ''' A rate of 0 is replaced on read by the "porcentaje" extra value of the first service
            ''' whose tipo contains "INTERES MORA". This means an explicit 0 cannot be kept.
            ''' </summary>
            Public Property ValorInteres As Decimal
                Get
                    If _ValorInteres = 0 Then _ValorInteres = ServicioMora.getAdicional("porcentaje")
                    Return _ValorInteres
                End Get
                Set(value As Decimal)
                    _ValorInteres = value
                End Set
            End Property

            Public ReadOnly Property InteresDiario As Decimal
                Get
                    Dim dias As Long = DateDiff(DateInterval.Day, vencimiento, ClsVariablesSesion.Instancia.FechaHoy)
                    ' The rate is monthly and prorated by day. For example, importe 1000, 15 days
                    ' late and rate 3 gives 1000*15*3/30/100 = 15. Before the due date, dias is
                    ' negative and so is the result.
                    Return (((importe * dias) * ValorInteres) / 30) / 100
                End Get
            End Property

            Private ServicioMora As servicio
            Public Sub New()
                ' Each line looks up the late-interest service once, when it is constructed.
                ServicioMora = ClsEnumerados.Instancia.lstServicio.Find(Function(x) x.tipo.Contains("INTERES MORA"))
            End Sub
        End Class

        Public ReadOnly Property InteresTotal As Decimal
            Get
                ' Sum of every line's interest; an empty list gives 0.
                Return lst.Sum(Function(l) l.InteresDiario)
            End Get
        End Property

    End Class

End Class
