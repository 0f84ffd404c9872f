' Builds the client's instalment list from journal rows and works out interest on overdue
' instalments. CargarCuotasHojaRuta collects instalment ids from lst_LibroDiarioBlack and queries
' the client's journal twice. The first result fills lst_LibroDiario. The second feeds a detail
' lookup, whose rows supply v_imputa, fechahora and proceso_id from invoices and then from
' economic aid records. ActualizarSaldo accrues monthly default interest on every instalment due
' before today.
Imports modEntities
Imports modFunciones

Partial Public Class ClsCobranzas
    Inherits ClsMain

    ''' <summary>
    ''' Delegates with no voucher filter, so the query covers all of the client's vouchers.
    ''' </summary>
    Public Sub CargarCuotas(AgruparPorCuenta As Boolean, lstSucursales As List(Of sucursal), conciliados As Boolean?, MostrarPorCuenta As Boolean)
        CargarCuotasHojaRuta(Nothing, AgruparPorCuenta, lstSucursales, conciliados)
    End Sub

    Public Sub CargarCuotasHojaRuta(lstComprobantes As List(Of String),
                    Optional AgruparPorCuenta As Boolean = False,
                    Optional lstSucursales As List(Of sucursal) = Nothing,
                    Optional conciliados As Boolean? = Nothing)
        ' Each group_concat_id is a comma-separated id list, so "12,15" adds 12 and 15. CInt
        ' throws if a piece is not numeric.
        Dim lstCuota As New List(Of Integer)
        For Each g In lst_LibroDiarioBlack.
                        Where(Function(l) l.group_concat_id IsNot Nothing).
                        Select(Function(l) l.group_concat_id).Distinct.ToList
            Dim arr = g.Split(",")
            For Each a In arr
                lstCuota.Add(CInt(a))
            Next
        Next
        ' An empty list becomes Nothing before the query receives it.
        If lstCuota.Count = 0 Then lstCuota = Nothing

        lst_LibroDiario = libro_diario.FillListByCuotasCliente(ClsVariablesSesion.Instancia.getConn, Cliente.entidad_id, lstCuota, AgruparPorCuenta, "", lstSucursales, conciliados, Nothing, lstComprobantes, 0, False, True)
        ' Same query as above but always ungrouped, so its group_concat_id values list every
        ' underlying journal row id.
        Dim lstLibroDiarioAgrupadosConsulta = libro_diario.FillListByCuotasCliente(ClsVariablesSesion.Instancia.getConn, Cliente.entidad_id, lstCuota, False, "", lstSucursales, conciliados, Nothing, lstComprobantes, 0, False, True)

        'no est agrupado
        'Filtrar por comprobantes

        Dim Codigos As New List(Of Integer)
        For Each g In lstLibroDiarioAgrupadosConsulta.Select(Function(l) l.group_concat_id).ToList
            Dim arr = g.Split(",")
            For Each a In arr
                ' IsNumeric skips empty or malformed pieces instead of failing as CInt would.
                If IsNumeric(a) Then Codigos.Add(a)
            Next
        Next

        Dim lstLibroDiarioIds = libro_diario.FillListByIds(Codigos, ClsVariablesSesion.Instancia.getConn)


        ' Punitive-interest accounts and their VAT accounts, used below to split how v_imputa is
        ' computed.
        Dim lstCuentaPunitorio = ClsEnumerados.Instancia.lstAyudaEconomicaTipo.Select(Function(x) x.cuenta_punitorio_id).Distinct.ToList
        lstCuentaPunitorio.AddRange(ClsEnumerados.Instancia.lstAyudaEconomicaTipo.Select(Function(x) x.cuenta_iva_punitorio_id).Distinct.ToList)

        'trato de obtener el imputa de los cheques
        If AgruparPorCuenta Then
            ' Originals are cloned into lst_LibroDiarioTodas so regrouping can rebuild
            ' lst_LibroDiario without losing the ungrouped rows.
            lst_LibroDiarioTodas.Clear()
            For Each l In lst_LibroDiario
                lst_LibroDiarioTodas.Add(l.Clone)
            Next
            lst_LibroDiario.Clear()
            ' One row per voucher, instalment, due date and GetOrden value, sorted by that order
            ' and then by due date.
            Dim lstAgrupada = From c In lst_LibroDiarioTodas.Select(Function(ld) New With {.ld = ld, .ord = ld.GetOrden}) Group By c.ld.comprobante, c.ld.cuota, c.ld.vencimiento, c.ord Into Group
                              Order By ord Ascending, Group.First.ld.vencimiento
            For Each l In lstAgrupada.ToList

                Dim regCopia = l.Group.First.ld.Clone
                regCopia.debe = l.Group.Sum(Function(x) x.ld.debe)
                regCopia.haber = l.Group.Sum(Function(x) x.ld.haber)


                ' Groups that net to zero at two decimals are dropped. For example, debe 100.004
                ' and haber 100 gives 0.00, so the row is removed.
                If Math.Round((regCopia.debe - regCopia.haber), 2, MidpointRounding.AwayFromZero) <> 0 Then
                    lst_LibroDiario.Add(regCopia) 'Quita a interes punitorio
                End If
            Next
        End If


        lstFactura = Nothing
        lstFactura = modEntities.factura.FillListByProcesoIds(lstLibroDiarioIds.Select(Function(l) l.proceso_id).Distinct.ToList, ClsVariablesSesion.Instancia.getConn)
        If lstFactura.Count > 0 Then
            factura.CargarRelaciones(lstFactura, Nothing, True)
        End If
        For Each l In lst_LibroDiario

            ' Invoices are matched to a row by account group and instalment number.
            Dim subs = (From ld In lstLibroDiarioIds
                        Join f In lstFactura On ld.proceso_id Equals f.proceso_id
                        Select ld, f).Where(Function(x) x.ld.grupo_cuenta_id = l.grupo_cuenta_id AndAlso x.ld.cuota = l.cuota)
            If subs.Count > 0 Then
                ' Math.Round with no mode uses banker's rounding, so 10.125 becomes 10.12.
                Dim importe = Math.Round(subs.Where(Function(x) x.ld.grupo_cuenta_id = l.grupo_cuenta_id).Select(Function(x) x.ld.v_Importe).Sum, 2)
                l.v_imputa = importe
                ' Date and process come from the first match only, even when several invoices
                ' matched.
                l.fechahora = subs.First.f.fecha
                l.proceso_id = subs.First.f.proceso_id
            End If
        Next


        If ClsEnumerados.Instancia.lstAyudaEconomicaTipo.Count > 0 Then
            Dim lst As New List(Of ayuda_economica)
            lst = ayuda_economica.FillListByProcesoIds(lstLibroDiarioIds.Select(Function(l) l.proceso_id).Distinct.ToList, MyBase.getConn)
            For Each l In lst_LibroDiario

                ' Punitive rows sum every punitive-account detail row in the same process. This
                ' overwrites any invoice-based v_imputa set above.
                If lstCuentaPunitorio.Contains(l.cuenta_id) Then
                    Dim sublst = lstLibroDiarioIds.FindAll(Function(ld) lstCuentaPunitorio.Contains(ld.cuenta_id))
                    l.v_imputa = sublst.FindAll(Function(ld) ld.Proceso.ProcesoID = l.Proceso.ProcesoID).Sum(Function(x) x.v_Importe)
                    l.fechahora = l.Proceso.fechahora
                Else
                    ' Other rows match aid records by account. They replace the invoice values
                    ' only when a match exists.
                    Dim subs = (From ld In lstLibroDiarioIds
                                Join ae In lst On ld.proceso_id Equals ae.proceso_id
                                Select ld, ae).Where(Function(x) x.ld.cuenta_id = l.cuenta_id)
                    If subs.Count > 0 Then
                        l.v_imputa = subs.Sum(Function(x) x.ld.v_Importe)
                        l.fechahora = subs.First.ae.fecha
                        l.proceso_id = subs.First.ae.proceso_id
                    End If
                End If
            Next
        End If
    End Sub

    Public Sub ActualizarSaldo()
        Dim lst As New List(Of libro_diario)
        ' Loads the client's instalments grouped by account, with no id, branch or voucher filter.
        lst = libro_diario.FillListByCuotasCliente(ClsVariablesSesion.Instancia.getConn, Cliente.entidad_id, Nothing, True, "", Nothing, Nothing, Nothing, Nothing, 0, False, True)
        Dim lstCuotasVencidas = lst.Where(Function(l) l.vencimiento < FechaHoy).ToList
        Dim saldo As Decimal
        If lstCuotasVencidas.Any Then

            ' The rate comes from the "porcentaje" extra of the first service whose type contains
            ' "INTERES MORA".
            Dim ser = ClsEnumerados.Instancia.lstServicio.Find(Function(x) x.tipo.Contains("INTERES MORA"))
            Dim porcentaje = CDec(ser.getAdicional("porcentaje"))

            For Each l In lstCuotasVencidas
                ' Whole days between the due date and the session's current date.
                Dim dias As Long = DateDiff(DateInterval.Day, l.vencimiento, ClsVariablesSesion.Instancia.FechaHoy)
                ' porcentaje is a monthly percent spread over 30-day months. At 3% and 15 days the
                ' factor is 15 * 3 / 30 / 100 = 0.015 of the instalment.
                saldo += l.v_Importe * dias * porcentaje / 30 / 100
            Next
        End If
    End Sub

End Class
